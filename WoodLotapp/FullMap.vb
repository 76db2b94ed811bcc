' Builds an HTML page that loads the Virtual Earth map control and shows it in WebBrowser1,
' drawing either Form1's polygons or FTA_Road's road polylines. The chosen form's projection text
' supplies an EPSG code, and every coordinate pair goes through Project_2_LL to become latitude
' and longitude before it is written into the script. The initial view comes from MapEdit's
' extent, and the shapes are then added one by one. When both sources are set, Form1's polygons
' win.
Imports System.Text
Imports CommonClasses
Public Class FullMap
    Private Sub FullMap_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b As New StringBuilder()
        Dim i_polygon As Integer
        Dim i_pt As Integer
        Dim lat_pt As Double = 0
        Dim lon_pt As Double = 0
        Dim lat_max As Double = 0
        Dim lon_max As Double = 0
        Dim x As Double = 0
        Dim y As Double = 0

        Dim proj As String

        If (Not Form1.polygons Is Nothing) Then
            ' The code is cut from a fixed position: five characters starting at index 40 of the
            ' trimmed combo text, so that text must be at least 45 characters long or Substring
            ' throws.
            proj = Form1.cmbProjection.Text.Trim.Substring(40, 5)
        ElseIf (Not (FTA_Road.features Is Nothing)) Then
            proj = FTA_Road.cmbProjection.Text.Trim.Substring(40, 5)
        Else
            MsgBox("Can't find projection information.")
            Return
        End If
        b.Append("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & _
                 "<html>" & _
                 "   <head>" & _
                 "      <title></title>" & _
                 "      <meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">" & _
                 "      <script type=""text/javascript"" src=""http://ecn.dev.virtualearth.net/mapcontrol/mapcontrol.ashx?v=6.2""></script>" & _
                 vbCrLf)

        b.Append("<script type=""text/javascript"">" & vbCrLf)
        b.Append("     var map = null;" & vbCrLf)
        b.Append("     function GetMap()" & vbCrLf)
        b.Append("     { " & vbCrLf)
        b.Append("        map = new VEMap('myMap'); " & vbCrLf)
        b.Append("        map.LoadMap();" & vbCrLf)

        ' The minimum corner gives the southern latitude and western longitude, and the maximum
        ' corner gives the northern and eastern ones. Y is passed as north and X as east.
        Project_2_LL(proj, MapEdit.map_minY, MapEdit.map_minX, lat_pt, lon_pt)
        Project_2_LL(proj, MapEdit.map_maxY, MapEdit.map_maxX, lat_max, lon_max)

        ' The top-left corner pairs the northern latitude with the western longitude, and the
        ' bottom-right pairs the southern latitude with the eastern longitude.
        b.Append("        var TopLeftLatLong = new VELatLong(" & lat_max.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_pt.ToString(Globalization.CultureInfo.InvariantCulture) & ");" & vbCrLf)
        b.Append("        var BottomRightLatLong = new VELatLong(" & lat_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_max.ToString(Globalization.CultureInfo.InvariantCulture) & ");" & vbCrLf)
        b.Append("        var initView = new VELatLongRectangle(TopLeftLatLong, BottomRightLatLong);" & vbCrLf)
        b.Append("        map.SetMapView(initView);" & vbCrLf)

        If Not Form1.polygons Is Nothing Then
            For i_polygon = 0 To Form1.polygons.Count - 1
                Dim pts As List(Of PointD) = Form1.polygons(i_polygon)

                b.Append("        var shape = new VEShape(VEShapeType.Polygon, [")

                ' Every point except the last is written with a trailing comma. After the loop,
                ' i_pt holds pts.Count - 1, so the lines below write the last point and close the
                ' array. For four points the loop covers 0 to 2 and exits with i_pt = 3. For a
                ' single point the loop does not run, and i_pt stays 0.
                For i_pt = 0 To pts.Count - 2

                    x = pts(i_pt).X
                    y = pts(i_pt).Y
                    Project_2_LL(proj, y, x, lat_pt, lon_pt)

                    ' The numbers take a decimal point whatever the culture, as the script needs.
                    b.Append("                new VELatLong(" & lat_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "),")
                Next

                x = pts(i_pt).X
                y = pts(i_pt).Y
                Project_2_LL(proj, y, x, lat_pt, lon_pt)

                b.Append("                new VELatLong(" & lat_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_pt.ToString(Globalization.CultureInfo.InvariantCulture) & ")]);" & vbCrLf)
                b.Append("        shape.SetTitle('Polygon: " & i_polygon.ToString & "'); " & vbCrLf)
                b.Append("        shape.SetDescription('This is shape '); " & vbCrLf)
                b.Append("        map.AddShape(shape);     " & vbCrLf)
            Next
        ElseIf Not FTA_Road.features Is Nothing Then

            ' Each feature is a list of points that is drawn as an open polyline rather than a
            ' closed polygon.
            Dim polylines As List(Of List(Of PointD)) = FTA_Road.features

            For i_polygon = 0 To polylines.Count - 1
                Dim pts As List(Of PointD) = polylines(i_polygon)

                b.Append("        var shape = new VEShape(VEShapeType.Polyline, [")

                ' This uses the same trailing-comma scheme as the polygon loop, so the last point,
                ' at index Count - 1, is written after the loop with no comma.
                For i_pt = 0 To pts.Count - 2

                    x = pts(i_pt).X
                    y = pts(i_pt).Y
                    Project_2_LL(proj, y, x, lat_pt, lon_pt)

                    b.Append("                new VELatLong(" & lat_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "),")
                Next
                x = pts(i_pt).X
                y = pts(i_pt).Y
                Project_2_LL(proj, y, x, lat_pt, lon_pt)
                b.Append("                new VELatLong(" & lat_pt.ToString(Globalization.CultureInfo.InvariantCulture) & "," & lon_pt.ToString(Globalization.CultureInfo.InvariantCulture) & ")]);" & vbCrLf)
                b.Append("        shape.SetTitle('Road: " & i_polygon.ToString & "'); " & vbCrLf)
                b.Append("        shape.SetDescription('This is shape " & i_polygon.ToString & "'); " & vbCrLf)
                b.Append("        map.AddShape(shape);     " & vbCrLf)
            Next
        Else
            MsgBox("No Geometry found")
            Return

        End If
        b.Append("     }" & vbCrLf)
        b.Append("</script>" & vbCrLf)
        b.Append("</head>" & _
                 "   <body onload=""GetMap();"">" & _
                 "      <div id='myMap' style=""position:absolute; width: 98%; height: 96%;""></div>" & _
                 "   </body>" & _
                 "</html>" & _
                 vbCrLf)

        ' Setting DocumentText loads the page, and the body's onload handler then calls GetMap to
        ' build the map.
        WebBrowser1.DocumentText = b.ToString
    End Sub

    ''' <summary>
    ''' Turns a north/east pair into lat/lon according to the EPSG code. Geographic codes pass
    ''' straight through. Codes for UTM zones 7 to 11 north go to UTM2LL with the zone name. Code
    ''' 42102 goes to Albers2LL. For any other code a message is shown, and lat and lon keep
    ''' whatever values the caller's variables already held.
    ''' </summary>
    Private Sub Project_2_LL(ByVal proj As String, ByVal north As Double, ByVal east As Double, ByRef lat As Double, ByRef lon As Double)

        Dim pj As New VBproj.Project

        Select Case proj
            Case "4326", "4269"   'Geographics so null op
                lat = north
                lon = east

            Case "32607", "26907"
                pj.UTM2LL(north, east, "7N", lat, lon)

            Case "32608", "26908"
                pj.UTM2LL(north, east, "8N", lat, lon)

            Case "32609", "26909"
                pj.UTM2LL(north, east, "9N", lat, lon)

            Case "32610", "26910"
                pj.UTM2LL(north, east, "10N", lat, lon)

            Case "32611", "26911"
                pj.UTM2LL(north, east, "11N", lat, lon)

            Case "42102"
                ' Albers2LL takes easting first, which is the opposite of the north-then-east
                ' order used by UTM2LL above.
                VBproj.Project.Albers2LL(east, north, lat, lon)

            Case Else
                MsgBox("Invalid projection - EPSG:" & proj)
        End Select

    End Sub

End Class
