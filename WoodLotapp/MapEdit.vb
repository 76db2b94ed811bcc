' Lets the user load polygon features from a shapefile, show them in SpatialViewer1, and preview
' them on a web map. Loading a shapefile replaces Form1's polygon list and extent fields and
' refreshes the viewer. The full-map button projects the extent and every vertex, then writes a
' bounding-box string and GML text into MainMenu fields before opening Mapview. Return copies the
' viewer's data back to Form1.polygons before closing.
Imports CommonClasses
Imports SpatialViewerControl
Imports System.Text
Public Class MapEdit
    'used by main EDM to move data points to this form, must be public
    Public map_minX As Double
    Public map_minY As Double
    Public map_maxX As Double
    Public map_maxY As Double

    Private dragging As Boolean
    Private mouse_moved As Boolean
    Private mouse_down As PointD
    Private mouse_up As PointD
    Private SelectPoly As Integer
    Private SelectSeg As Integer
    Private SelectRing As Integer
    Private ClipBoard As ArrayList
    Public map_center As PointD
    Public map_width As Double
    Public map_height As Double

    Private Sub MapEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        map_center = New PointD
        SelectPoly = -1
        SelectSeg = -1
        SelectRing = -1
        ' The viewer is filled only when Form1 already holds polygons; otherwise it starts empty.
        If Not Form1.polygons Is Nothing Then
            SpatialViewer1.SpatialData = Form1.polygons
            SpatialViewer1.GeometryType = SHARED_DEFINTIONS.SA_Geom_Type.POLYGON
            SpatialViewer1.AutoCenterMap()
        End If
    End Sub

    'Proper function of Shapefile reader relies on correct OCX registration on development machine
    Private Sub btnLoadShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadShape.Click
        Dim shape As New ShapeFileReader.ShapeFileReader
        shape.DefaultDirectory = Form1.ShapeDir
        shape.OpenFileDialog()
        Dim ret_val As Integer = shape.OpenFile
        ' A nonzero result from OpenFile ends the handler before Form1's data or the viewer is
        ' touched.
        If ret_val <> 0 Then Return
        Form1.ShapeDir = shape.DefaultDirectory
        Form1.polygons.Clear()
        Form1.polygons = shape.features
        map_minX = shape.minX
        map_minY = shape.minY
        map_maxX = shape.maxX
        map_maxY = shape.maxY
        Form1.minX = map_minX
        Form1.minY = map_minY
        Form1.maxX = map_maxX
        Form1.maxY = map_maxY
        ' Example: minX 100 and maxX 300 give a center X of 200 and a width of 200; Y is worked
        ' the same way.
        map_center.X = (Form1.maxX + Form1.minX) / 2
        map_center.Y = (Form1.maxY + Form1.minY) / 2
        map_width = Form1.maxX - Form1.minX
        map_height = Form1.maxY - Form1.minY
        SpatialViewer1.SpatialData = Form1.polygons
        SpatialViewer1.AttributeNames = shape.AttributeNames
        SpatialViewer1.AttributeValues = shape.AttributeValues
        SpatialViewer1.GeometryType = SHARED_DEFINTIONS.SA_Geom_Type.POLYGON
        SpatialViewer1.AutoCenterMap()
        Form1.SpatialChanged = True
    End Sub

    Private Sub btnFullMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFullMap.Click
        Dim lat_min As Double
        Dim long_min As Double
        ' The projection code is the five characters from offset 40 of the combo text, trimmed,
        ' and Substring throws if the text is shorter than 45 characters.
        MainMenu.Project_2_Albers(Form1.cmbProjection.Text.Substring(40, 5).Trim, map_minX, map_minY, lat_min, long_min)
        Dim lat_max As Double
        Dim long_max As Double
        MainMenu.Project_2_Albers(Form1.cmbProjection.Text.Substring(40, 5).Trim, map_maxX, map_maxY, lat_max, long_max)
        ' Invariant culture keeps the decimal separator a period, so commas only separate values:
        ' min pair, " , ", max pair, e.g. 48.5,-123.4 , 49.1,-122.8.
        MainMenu.mapdata_BB = lat_min.ToString(Globalization.CultureInfo.InvariantCulture) & "," & long_min.ToString(Globalization.CultureInfo.InvariantCulture) & " , " & lat_max.ToString(Globalization.CultureInfo.InvariantCulture) & "," & long_max.ToString(Globalization.CultureInfo.InvariantCulture)
        Dim lat As Double
        Dim lng As Double
        Dim gmlAll As New System.Text.StringBuilder
        ' Each polygon becomes one featureMember; its vertices go into a new list, the first
        ' projected value in X and the second in Y, so Form1.polygons itself is not modified.
        For i As Integer = 0 To Form1.polygons.Count - 1
            gmlAll.Append("<featureMember><ACETATE-OBJECT><GEOMETRY>")
            Dim PolyData As List(Of PointD) = Form1.polygons.Item(i)
            Dim newPolyData As New List(Of PointD)
            For j As Integer = 0 To PolyData.Count - 1
                MainMenu.Project_2_Albers(Form1.cmbProjection.Text.Substring(40, 5), PolyData.Item(j).X, PolyData.Item(j).Y, lat, lng)
                Dim newPoint As New PointD
                newPoint.X = lat
                newPoint.Y = lng
                newPolyData.Add(newPoint)
            Next
            ' GeneratePolygonGML appends to gmlAll itself, using the ten characters from offset 35
            ' of the projection text, so it must run between the GEOMETRY tags.
            MainMenu.GeneratePolygonGML(newPolyData, Form1.cmbProjection.Text.Substring(35, 10).Trim, gmlAll)
            gmlAll.Append("</GEOMETRY>")
            gmlAll.Append("<ANTIALIASING>false</ANTIALIASING>")
            gmlAll.Append("<BOUNDARY>true</BOUNDARY>")
            gmlAll.Append("<BOUNDARYCAPTYPE>butt</BOUNDARYCAPTYPE>")
            gmlAll.Append("<BOUNDARYCOLOR>0,0,0</BOUNDARYCOLOR>")
            gmlAll.Append("<BOUNDARYJOINTYPE>round</BOUNDARYJOINTYPE>")
            gmlAll.Append("<BOUNDARYTRANSPARENCY>1.0</BOUNDARYTRANSPARENCY>")
            gmlAll.Append("<BOUNDARYTYPE>solid</BOUNDARYTYPE>")
            gmlAll.Append("<BOUNDARYWIDTH>10</BOUNDARYWIDTH>" & vbTab)
            gmlAll.Append("<FILLCOLOR>0,0,0</FILLCOLOR>")
            gmlAll.Append("<FILLINTERVAL>6</FILLINTERVAL>")
            gmlAll.Append("<FILLTRANSPARENCY>0.0</FILLTRANSPARENCY>")
            gmlAll.Append("<FILLTYPE>solid</FILLTYPE>")
            gmlAll.Append("<OVERLAP>true</OVERLAP>")
            gmlAll.Append("</ACETATE-OBJECT>")
            gmlAll.Append("</featureMember>")
        Next
        ' Mapview_Load reads mapdata_BB and mapdata_GML, so both must be set before the dialog
        ' opens.
        MainMenu.mapdata_GML = gmlAll.ToString
        Mapview.ShowDialog()
    End Sub

    Private Sub btnReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Form1.polygons = SpatialViewer1.SpatialData
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
