' Lets the user edit one of three polygon sets held in RESULTS, picked by RESULTS.SpatialType,
' through the SpatialViewer1 control. On show, the chosen list is handed to the viewer. Loading a
' shapefile replaces the viewer's data, stores the new directory and extent in RESULTS and sets
' RESULTS.SpatialChanged. Return reads the viewer's data back into the same RESULTS slot before
' closing, while Cancel closes without that write-back.
Imports System.Drawing.Drawing2D
Imports ShapeFileReader
Imports CommonClasses

Public Class ResultMapEdit

    Public map_minX As Double
    Public map_minY As Double
    Public map_maxX As Double
    Public map_maxY As Double

    Dim dragging As Boolean
    Dim mouse_moved As Boolean
    Dim mouse_down As PointD
    Dim mouse_up As PointD
    Dim SelectPoly, SelectSeg, SelectRing As Integer
    Dim ClipBoard As ArrayList
    Dim polygons As List(Of List(Of PointD))
    Public map_center As PointD
    Public map_width As Double
    Public map_height As Double

    Private Sub ResultMapEdit_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Only types 1 to 3 are mapped; any other value leaves polygons as it was, which is
        ' Nothing on first show.
        Select Case RESULTS.SpatialType
            Case 1  'Opening
                polygons = RESULTS.Openpoly
                Me.Text = "Editing Opening boundary"
            Case 2  'Stdunit
                polygons = RESULTS.SUpoly
                Me.Text = "Editing SU boundaries"
            Case 3  'ForestCoverPoly
                polygons = RESULTS.FCpoly
                Me.Text = "Editing Forest Cover Polygons"
        End Select
        SpatialViewer1.SpatialData = polygons
        SpatialViewer1.AutoCenterMap()

    End Sub

    Private Sub btnLoadShape_Click_1(sender As Object, e As EventArgs) Handles btnLoadShape.Click
        Dim shapeReader As New ShapeFileReader.ShapeFileReader
        shapeReader.DefaultDirectory = RESULTS.shapeDir
        shapeReader.OpenFileDialog()
        ' Any nonzero result from OpenFile exits before any field or RESULTS value is touched, so
        ' the old directory and extent stay.
        If Not shapeReader.OpenFile() = 0 Then Exit Sub

        RESULTS.shapeDir = shapeReader.DefaultDirectory
        polygons = shapeReader.features
        map_minX = shapeReader.minX
        map_minY = shapeReader.minY
        map_maxX = shapeReader.maxX
        map_maxY = shapeReader.maxY
        RESULTS.minX = map_minX
        RESULTS.minY = map_minY
        RESULTS.maxX = map_maxX
        RESULTS.maxY = map_maxY
        ' Center is the midpoint and size the span of the extent, e.g. minX 100 and maxX 300 give
        ' center X 200 and width 200.
        map_center.X = (RESULTS.maxX + RESULTS.minX) / 2
        map_center.Y = (RESULTS.maxY + RESULTS.minY) / 2
        map_width = RESULTS.maxX - RESULTS.minX
        map_height = RESULTS.maxY - RESULTS.minY
        SpatialViewer1.SpatialData = polygons
        SpatialViewer1.AttributeNames = shapeReader.AttributeNames
        SpatialViewer1.AttributeValues = shapeReader.AttributeValues
        SpatialViewer1.GeometryType = SHARED_DEFINTIONS.SA_Geom_Type.POLYGON
        SpatialViewer1.AutoCenterMap()
        ' Return does not set this flag, so a load is what marks the data as changed.
        RESULTS.SpatialChanged = True

    End Sub

    Private Sub btnReturn_Click_1(sender As Object, e As EventArgs) Handles btnReturn.Click
        ' Reads from the viewer, not the local list, so the viewer's current data is what gets
        ' stored.
        polygons = SpatialViewer1.SpatialData
        Select Case RESULTS.SpatialType
            Case 1  'Opening
                RESULTS.Openpoly = polygons
            Case 2  'Stdunit
                RESULTS.SUpoly = polygons
            Case 3  'ForestCoverPoly
                RESULTS.FCpoly = polygons
        End Select
        Me.Close()

    End Sub

    Private Sub btnFullMap_Click(sender As Object, e As EventArgs) Handles btnFullMap.Click
        ' ShowDialog blocks this form until FullMap is closed.
        FullMap.ShowDialog()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
