' Loads a road network from a shapefile as polylines into the shared FTA_Road store and shows it
' in SpatialViewer1 for editing. A load clears the current features and selection, reads the
' chosen file, and copies its extents into both this form and FTA_Road. It then points the viewer
' at the new features and attributes and sets FTA_Road.SpatialChanged. Return copies the viewer's
' data back to FTA_Road before closing.
Imports ShapeFileReader
Imports CommonClasses
Imports SpatialViewerControl

Public Class RoadMapEdit
    ''' <summary>
    ''' Map extents copied from the last shapefile read; the center, width and height below are
    ''' derived from them.
    ''' </summary>
    Public map_minX As Double
    Public map_minY As Double
    Public map_maxX As Double
    Public map_maxY As Double
    Private dragging As Boolean

    Dim mouse_moved As Boolean
    Dim mouse_down As PointD
    Dim mouse_up As PointD
    ''' <summary>
    ''' Selection indexes into the road features, with -1 meaning nothing selected; every load
    ''' resets both.
    ''' </summary>
    Dim SelectLine As Integer
    Dim SelectSeg As Integer
    Dim ClipBoard As ArrayList
    Private Sub RoadMapEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives map_center a PointD before any load writes its X and Y.
        map_center = New PointD

        SelectLine = -1
        SelectSeg = -1

        ' The viewer opens on whatever roads FTA_Road already holds, so reopening the form shows
        ' the previous load.
        SpatialViewer1.SpatialData = FTA_Road.features
        SpatialViewer1.GeometryType = SpatialViewer.GeometryTypes.Polyline
        SpatialViewer1.AutoCenterMap()
    End Sub

    Private Sub btnLoadShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FTA_Road.features.Clear()
        SelectLine = -1
        SelectSeg = -1

        Dim ShapeFile As New ShapeFileReader.ShapeFileReader
        ShapeFile.DefaultDirectory = FTA_Road.ShapeDir
        ShapeFile.OpenFileDialog()
        ShapeFile.OpenFile()
        FTA_Road.features = ShapeFile.features
        map_minX = ShapeFile.minX
        map_minY = ShapeFile.minY
        map_maxX = ShapeFile.maxX
        map_maxY = ShapeFile.maxY

        FTA_Road.minX = Me.map_minX
        FTA_Road.minY = Me.map_minY
        FTA_Road.maxX = Me.map_maxX
        FTA_Road.maxY = Me.map_maxY

        ' Center is the midpoint of the extents and size is their span.
        Me.map_center.X = (FTA_Road.maxX + FTA_Road.minX) / 2
        Me.map_center.Y = (FTA_Road.maxY + FTA_Road.minY) / 2
        Me.map_width = FTA_Road.maxX - FTA_Road.minX
        Me.map_height = FTA_Road.maxY - FTA_Road.minY

        SpatialViewer1.SpatialData = Form1.polygons
        SpatialViewer1.AttributeNames = ShapeFile.AttributeNames
        SpatialViewer1.AttributeValues = ShapeFile.AttributeValues
        SpatialViewer1.GeometryType = SpatialViewer.GeometryTypes.Polyline
        SpatialViewer1.AutoCenterMap()

        FTA_Road.SpatialChanged = True
    End Sub
    Public map_center As PointD
    Public map_width As Double
    Public map_height As Double
    Private tol As Double = 1.0
    ''' <summary>
    ''' The shapefile-load handler wired to the button; it forces polyline geometry whatever type
    ''' the file declares.
    ''' </summary>
    Private Sub btnLoadShape_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadShape.Click
        FTA_Road.features.Clear()
        SelectLine = -1
        SelectSeg = -1

        Dim ShapeFile As New ShapeFileReader.ShapeFileReader
        ShapeFile.GeometryTypeOverride = SpatialViewer.GeometryTypes.Polyline
        ShapeFile.DefaultDirectory = FTA_Road.ShapeDir
        ShapeFile.OpenFileDialog()
        ' OpenFile returns 0 on success; any other result exits here, leaving FTA_Road.features as
        ' emptied by the Clear above.
        If ShapeFile.OpenFile = 0 Then
        Else
            Exit Sub
        End If

        ' Stores the reader's directory back into FTA_Road.ShapeDir so the next load starts its
        ' dialog there.
        FTA_Road.ShapeDir = ShapeFile.DefaultDirectory
        FTA_Road.features = ShapeFile.features
        map_minX = ShapeFile.minX
        map_minY = ShapeFile.minY
        map_maxX = ShapeFile.maxX
        map_maxY = ShapeFile.maxY

        FTA_Road.minX = Me.map_minX
        FTA_Road.minY = Me.map_minY
        FTA_Road.maxX = Me.map_maxX
        FTA_Road.maxY = Me.map_maxY

        ' For example, minX 100 and maxX 300 give center X 200 and width 200.
        Me.map_center.X = (FTA_Road.maxX + FTA_Road.minX) / 2
        Me.map_center.Y = (FTA_Road.maxY + FTA_Road.minY) / 2
        Me.map_width = FTA_Road.maxX - FTA_Road.minX
        Me.map_height = FTA_Road.maxY - FTA_Road.minY

        SpatialViewer1.SpatialData = FTA_Road.features
        SpatialViewer1.AttributeNames = ShapeFile.AttributeNames
        SpatialViewer1.AttributeValues = ShapeFile.AttributeValues
        SpatialViewer1.GeometryType = SpatialViewer.GeometryTypes.Polyline
        SpatialViewer1.AutoCenterMap()

        ' Set so other code can see that the road geometry was replaced.
        FTA_Road.SpatialChanged = True
    End Sub

    Private Sub btnFullMap_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullMap.Click
        FullMap.ShowDialog()
    End Sub

    Private Sub btnCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        ' Return writes the viewer's current SpatialData back to FTA_Road.features; Cancel closes
        ' without this assignment.
        FTA_Road.features = SpatialViewer1.SpatialData
        Me.Close()
    End Sub
End Class
