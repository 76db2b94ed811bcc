Option Strict Off
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports CommonClasses

Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the Layer tab's controls into the selected layer record when the tab loses focus.
    ''' Damage rows are rebuilt into the layer's parallel damage arrays.
    ''' </summary>
    Private Sub TabPage5_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabPage5.Validating
        Dim damageIndex As Integer
        Dim Layer As LayerAttr
        Dim ro As DataGridViewRow

        ' Set while a tree selection drives the tab change. Clearing it here means only the first
        ' Validating after a selection is skipped.
        If TreeSelectEvent Then
            TreeSelectEvent = False
            Exit Sub
        End If
        ' LayerAttr is a class, so Layer is the stored record itself and the assignments below
        ' change it directly.
        Layer = FClist(SelectedFC).LayerList(SelectedLayer)
        Layer.BasalArea = txtLYR_BasalArea.Text.Trim
        Layer.CrownClosure = txtLYR_CrownClosure.Text.Trim
        Layer.LayerCode = cmbLYR_LayerCode.Text
        Layer.TotalStems = txtLYR_TotalStems.Text.Trim
        Layer.TotalWellSpaced = txtLYR_TotalWellSpaced.Text.Trim
        Layer.WellSpaced = txtLYR_WellSpaced.Text.Trim
        Layer.FreeGrowing = txtLYR_FreeGrowing.Text.Trim
        ' damageCount restarts at zero and counts only the rows kept, so rows with a blank agent
        ' leave no gap. For example, agent, blank, agent stores entries 0 and 1 with a count of 2.
        Layer.damageCount = 0
        damageIndex = 0
        For Each rowItem As Object In grdLYR_Damage.Rows
            ro = grdLYR_Damage.Rows(damageIndex)
            ' A row whose agent cell is empty is skipped entirely, whatever its other cells hold.
            If Not ro.Cells(0).Value Is Nothing Then
                Layer.DamageAgent(Layer.damageCount) = CType(ro.Cells(0).Value, String).Trim
                If Not ro.Cells(1).Value Is Nothing Then
                    Layer.DamageAgentPercent(Layer.damageCount) = CType(ro.Cells(1).Value, String).Trim
                Else
                    ' The "999" filler is written both to the record and to the grid cell, so the
                    ' grid shows what was stored.
                    MsgBox("Incident % must have a value.  Set to 999 so we can continue but it should be corrected.")
                    Layer.DamageAgentPercent(Layer.damageCount) = "999"
                    ro.Cells(1).Value = "999"
                End If
                If Not ro.Cells(2).Value Is Nothing Then
                    Layer.DamageIncidentArea(Layer.damageCount) = CType(ro.Cells(2).Value, String).Trim
                Else
                    MsgBox("Incident Area must have a value.  Set to 999 so we can continue but it should be corrected.")
                    Layer.DamageIncidentArea(Layer.damageCount) = "999"
                    ro.Cells(2).Value = "999"

                End If
                Layer.damageCount = Layer.damageCount + 1
            End If
            damageIndex = damageIndex + 1

        Next
        ' A blank layer code is only reported. The record is still stored and the tree node gets
        ' the blank text.
        If cmbLYR_LayerCode.Text.Trim = "" Then
            MsgBox("You must have a Layer Code")
            cmbLYR_LayerCode.Focus()
        End If
        Tree.SelectedNode.Text = cmbLYR_LayerCode.Text.Trim
        FClist(SelectedFC).LayerList(SelectedLayer) = Layer


    End Sub

    ''' <summary>
    ''' Copies the Species tab into the selected species record and rewrites the species node's text
    ''' as a short summary.
    ''' </summary>
    Private Sub TabPage6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabPage6.Validating
        Dim Species As SpeciesAttr
        Dim nameLength As Integer

        If TreeSelectEvent Then
            TreeSelectEvent = False
            Exit Sub
        End If
        Species = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies)
        Species.AverageAge = txtSP_AverageAge.Text.Trim
        Species.AverageHeight = txtSP_AverageHeight.Text.Trim
        Species.SpeciesPercent = txtSP_SpeciesPercent.Text.Trim
        Species.speciesCode = cmbSP_Species.Text
        nameLength = 4
        ' Substring would throw on a code shorter than four characters, so the length is capped.
        ' For example, "PL" gives a length of 2.
        If cmbSP_Species.Text.Length < 4 Then nameLength = cmbSP_Species.Text.Length
        ' For example, code "FDI", percent 60, age 20 and height 15 give the text "FDI  60 20 15".
        Tree.SelectedNode.Text = cmbSP_Species.Text.Substring(0, nameLength) & "  " & Species.SpeciesPercent.ToString & " " & Species.AverageAge.ToString & " " & Species.AverageHeight.ToString
        FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies) = Species

    End Sub

    ''' <summary>
    ''' Restores plain colours on the node that is about to lose selection, undoing the highlight
    ''' AfterSelect applies.
    ''' </summary>
    Private Sub Tree_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles Tree.BeforeSelect

        If Tree.SelectedNode Is Nothing Then Exit Sub
        Tree.SelectedNode.BackColor = Color.White
        Tree.SelectedNode.ForeColor = Color.Black

    End Sub


    Private Sub txtGrossArea_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrossArea.TextChanged

    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click

    End Sub

    ''' <summary>
    ''' Builds a default opening without opening the map editor. It replaces any existing Opening
    ''' node and record.
    ''' </summary>
    Private Sub btnOpeningNoSpatial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpeningNoSpatial.Click
        OpeningAttribute = Nothing
        Dim r As TreeNode
        Dim newOpening As OpeningAttr

        For Each r In Tree.Nodes.Item(0).Nodes
            If r.Text = "Opening" Then
                r.Remove()
            End If
        Next
        r = New TreeNode
        r.Name = "Opening"
        r.Text = "Opening"
        r.BackColor = Color.Blue
        ' Position 0 keeps the Opening node first under the root, as the load buttons do.
        Tree.Nodes(0).Nodes.Insert(0, r)

        newOpening = New OpeningAttr
        OpeningAttribute = newOpening
        OpeningAttribute.GrossArea = "0"
        OpeningAttribute.LicenseeID = " "
        OpeningAttribute.MaxPermAccess = " "
        OpeningAttribute.OpeningCatCode = " "
        OpeningAttribute.OpeningLocationName = " "
        OpeningAttribute.PreviousAgeClass = "             "
        OpeningAttribute.PreviousHeightClass = " "
        OpeningAttribute.PreviousSiteIndex = " "
        OpeningAttribute.PreviousSiteSource = " "
        OpeningAttribute.PreviousSpecies1 = "            "
        OpeningAttribute.PreviousSpecies2 = "             "
        OpeningAttribute.PreviousStandType = "                "
        OpeningAttribute.PreviousStockClass = " "
        OpeningAttribute.SitePlanExempt = " "
        Exit Sub

    End Sub

    ''' <summary>
    ''' Attaching a handler stops the grid from showing its own default error dialog, so this
    ''' message appears instead.
    ''' </summary>
    Private Sub dgvNonMappable_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvNonMappable.DataError
        MsgBox("Error 999 reloading data grid.  Please report this error")
    End Sub

    Private Sub Tree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Tree.KeyDown
        ' Only Layer and Species nodes can be deleted. The list entries after the deleted one move
        ' down one place, so node indexes keep matching list positions.
        If e.KeyValue = Keys.Delete Then
            Dim nodeName As String = Tree.SelectedNode.Name
            Dim FC As Integer, Layer As Integer, Species As Integer
            Dim i As Integer, ii As Integer
            Select Case nodeName
                Case "Layer"
                    FC = Tree.SelectedNode.Parent.Index
                    Layer = Tree.SelectedNode.Index

                    If MsgBox("This will delete layer " & FClist(FC).LayerList(Layer).LayerCode & " in FC Polygon " &
                        (FC + 1), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Select
                    ' For example, deleting layer 1 of 4 copies entry 2 to 1 and entry 3 to 2,
                    ' then the count becomes 3.
                    If Layer < FClist(FC).LayerListCount - 1 Then
                        For i = Layer To FClist(FC).LayerListCount - 2
                            FClist(FC).LayerList(i) = FClist(FC).LayerList(i + 1)
                        Next
                    End If
                    ' The old last slot still holds its entry, but it sits beyond the count.
                    FClist(FC).LayerListCount = FClist(FC).LayerListCount - 1
                    Tree.SelectedNode.Remove()
                Case "Species"
                    ' A Species node sits under a Layer node, which sits under an FC node. The
                    ' node indexes give the three list positions.
                    FC = Tree.SelectedNode.Parent.Parent.Index
                    Layer = Tree.SelectedNode.Parent.Index
                    Species = Tree.SelectedNode.Index

                    If MsgBox("This will delete Species " & FClist(FC).LayerList(Layer).SpeciesList(Species).speciesCode & _
                        " In Layer " & FClist(FC).LayerList(Layer).LayerCode & _
                        " In FC Polygon " & (FC + 1), MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Select
                    If Species < FClist(FC).LayerList(Layer).SpeciesCount - 1 Then
                        For ii = Species To FClist(FC).LayerList(Layer).SpeciesCount - 2
                            FClist(FC).LayerList(Layer).SpeciesList(ii) = FClist(FC).LayerList(Layer).SpeciesList(ii + 1)
                        Next
                    End If
                    FClist(FC).LayerList(Layer).SpeciesCount = FClist(FC).LayerList(Layer).SpeciesCount - 1
                    Tree.SelectedNode.Remove()
                Case Else
                    MsgBox("Only the Layer and Species records can be deleted")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Appends eight preset layers to the selected FC polygon after any layers it already has.
    ''' </summary>
    Private Sub btn8layers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8layers.Click
        Dim FCNode As TreeNode
        Dim r As TreeNode
        Dim Layer As LayerAttr
        Dim i As Integer
        Dim firstLayer As Integer
        ' Keeps the Validating raised by each node selection below from storing tab fields into a
        ' record.
        TreeSelectEvent = True
        SelectedFC = Tree.SelectedNode.Index
        FCNode = Tree.SelectedNode
        ' The current count is the first free index. For example, with 2 layers the new ones go to
        ' indexes 2 to 9 and the count ends at 10.
        SelectedLayer = FClist(SelectedFC).LayerListCount
        firstLayer = SelectedLayer
        Dim layerID() As String = {"1       Inv Mature, uneven aged",
                                   "1S     Silviculture Layer 1, uneven aged",
                                   "2       Inv Mature, uneven aged",
                                   "2S     Silviculture Layer 2, uneven aged",
                                   "3       Inv Mature, uneven aged",
                                   "3S     Silviculture Layer 3, uneven aged",
                                   "4       Inv Mature, uneven aged",
                                   "4S     Silviculture Layer 4, uneven aged"}
        For i = 0 To 7
            ' SelectedLayer is reset each pass because the AfterSelect raised by selecting r
            ' changes it to that node's index.
            SelectedLayer = firstLayer
            r = New TreeNode
            r.Name = "Layer"
            r.Text = layerID(i)
            Layer = New LayerAttr
            Layer.BasalArea = "0"
            Layer.LayerCode = layerID(i)
            Layer.TotalStems = "0"
            Layer.CrownClosure = "0"
            Layer.SpeciesCount = 0
            Layer.TotalWellSpaced = "0"
            Layer.WellSpaced = "0"
            Layer.FreeGrowing = "0"
            Layer.damageCount = 0
            FClist(SelectedFC).LayerListCount = FClist(SelectedFC).LayerListCount + 1
            FClist(SelectedFC).LayerList(SelectedLayer + i) = Layer
            ' The FC node is reselected before each add so that every layer node becomes its
            ' child, not a child of the previous layer.
            Tree.SelectedNode = FCNode
            Tree.SelectedNode.Nodes.Add(r)
            Tree.SelectedNode = r
        Next
        TreeSelectEvent = False
        ' Tab 4 is the layer tab, matching what AfterSelect shows for a Layer node.
        TabControl1.SelectTab(4)

    End Sub

    ''' <summary>
    ''' Clicking a column-3 cell removes its row from the grid. The layer record changes only when
    ''' the tab's Validating rebuilds the damage list.
    ''' </summary>
    Private Sub grdLYR_Damage_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLYR_Damage.CellContentClick

        If e.ColumnIndex <> 3 Then Exit Sub
        ' Skips header clicks, where RowIndex is -1, and the grid's last row.
        If e.RowIndex >= grdLYR_Damage.RowCount - 1 Or e.RowIndex < 0 Then Exit Sub
        grdLYR_Damage.Rows.RemoveAt(e.RowIndex)
    End Sub

End Class

''' <summary>
''' Species values are kept as text, as entered.
''' </summary>
Public Class SpeciesAttr
    Public speciesCode As String
    Public SpeciesPercent As String
    Public AverageAge As String
    Public AverageHeight As String
End Class

''' <summary>
''' All attribute values are kept as trimmed text from the form's controls.
''' </summary>
Public Class LayerAttr
    Public LayerCode As String
    Public BasalArea As String
    Public CrownClosure As String
    Public TotalStems As String
    Public TotalWellSpaced As String
    Public WellSpaced As String
    Public FreeGrowing As String
    ''' <summary>
    ''' Number of used entries in the three damage arrays. Entry k of each array describes the same
    ''' damage row.
    ''' </summary>
    Public damageCount As Integer
    ''' <summary>
    ''' A bound of 10 gives 11 entries, 0 to 10.
    ''' </summary>
    Public DamageAgent(10) As String
    Public DamageAgentPercent(10) As String
    Public DamageIncidentArea(10) As String
    ''' <summary>
    ''' Number of used SpeciesList entries, and the index where the next species goes.
    ''' </summary>
    Public SpeciesCount As Integer
    ''' <summary>
    ''' A bound of 15 gives 16 entries.
    ''' </summary>
    Public SpeciesList(15) As SpeciesAttr
End Class

''' <summary>
''' One record per forest cover polygon. It is created with defaults when polygons load, then edited
''' through the FC tab.
''' </summary>
Public Class FCpolyAttr
    Public FCID As String
    Public SUID As String
    Public LicenseeID As String
    Public Area As String
    Public ReferenceYear As String
    Public ReserveType As String
    Public ReserveObjective As String
    Public StockingStatus As String
    Public StockingType As String
    Public SiteIndex As String
    Public SiteIndexSource As String
    Public TreeCoverPatern As String
    Public ReEntryYr As String
    ''' <summary>
    ''' Number of used LayerList entries. LayerList positions match the order of the layer nodes
    ''' under the FC node.
    ''' </summary>
    Public LayerListCount As Integer
    ''' <summary>
    ''' A bound of 11 gives 12 entries.
    ''' </summary>
    Public LayerList(11) As LayerAttr
    Public NonMapableCount As Integer
    ''' <summary>
    ''' NonMapableCount entries are in use. Entries are created on first use when the FC tab is
    ''' saved.
    ''' </summary>
    Public NonMapable(15) As NonMapable

End Class
''' <summary>
''' One record per standard unit polygon, filled with single-space defaults on load.
''' </summary>
Public Class SUpolyAttr
    Public StdUnitID As String
    Public NetArea As String
    Public BGCZone As String
    Public BGCSubZone As String
    Public BGCVariant As String
    Public BGCPhase As String
    Public BGCSiteSeries As String
    Public BGCSiteType As String
    Public MaxSoilDisturbance As String
    Public StdRegimeID As String
End Class

''' <summary>
''' A single instance is held in OpeningAttribute and edited through the Opening tab.
''' </summary>
Public Class OpeningAttr
    Public PreviousStandType As String
    Public PreviousSpecies1 As String
    Public PreviousSpecies2 As String
    Public PreviousAgeClass As String
    Public PreviousHeightClass As String
    Public PreviousStockClass As String
    Public PreviousSiteIndex As String
    Public PreviousSiteSource As String
    Public GrossArea As String
    Public MaxPermAccess As String
    Public SitePlanExempt As String
    Public OpeningCatCode As String
    Public OpeningLocationName As String
    Public LicenseeID As String

End Class
''' <summary>
''' One row of the FC tab's non-mappable grid: id, status, type and area.
''' </summary>
Public Class NonMapable
    Public id As String
    Public StockingStatus As String
    Public StockingType As String
    Public Area As String
End Class

Public Class Tenure
    Public License As String
    Public CP As String
    Public CB As String
    Public Primary As Boolean
End Class
