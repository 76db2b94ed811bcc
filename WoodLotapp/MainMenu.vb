Imports CommonClasses
Imports Microsoft.SqlServer.Types

Public Class MainMenu
    Public mapdata_GML As String                                                'OK - holds the GML data
    Public mapdata_BB As String                                                 'New -temporary until the BC WFS server comes 'on line


    ''' <summary>
    ''' ShowDialog keeps the menu blocked until the submission form is closed, and each click reuses
    ''' the same default form instance.
    ''' </summary>
    Private Sub btnFTA_CP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTA_CP.Click
        Form1.ShowDialog()


    End Sub

    Private Sub btnFTA_Road_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTA_Road.Click
        FTA_Road.ShowDialog()

    End Sub

    Private Sub btnRsltOpn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRsltOpn.Click
        RESULTS.ShowDialog()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim ans As Integer
        ' Only OK clears the settings; Cancel or closing the box leaves them unchanged.
        ans = MsgBox("Are you Sure!?", vbOKCancel)

        If ans = MsgBoxResult.Ok Then
            ' Text settings reset to a single space, not an empty string, so code reading them
            ' after a reset sees " ".
            My.Settings.AppDescription = " "
            My.Settings.AppPurpose = " "
            My.Settings.AppRoadDescription = " "
            My.Settings.AppRoadPurpose = " "
            ' Indicator settings reset to Nothing, which gives their type's default value.
            My.Settings.CatastrophicIndicator = Nothing
            My.Settings.ClientCode = " "
            My.Settings.ClientLocationCode = "00"
            My.Settings.CPID = " "
            My.Settings.CrowGrantedIndicator = Nothing
            My.Settings.CruiseBasedIndicator = Nothing
            My.Settings.DeciduousIndicator = Nothing
            My.Settings.DefaultShapeDir = "c:\"
            My.Settings.DefaultSubmissionDirectory = "c:\ "
            My.Settings.DiscrictCode = " "
            My.Settings.EmailAddress = " "
            My.Settings.FileType = " "
            My.Settings.ForestFileID = " "
            My.Settings.GeogDistrictCode = " "
            My.Settings.HigherLevelPlanReference = " "
            My.Settings.LicenseRegCode = " "
            My.Settings.Location = " "
            My.Settings.MarkingInstrument = " "
            My.Settings.MarkingMethod = " "
            My.Settings.PhoneNumber = "2505551234"
            My.Settings.Projection = " "
            My.Settings.ReasonType = " "
            My.Settings.RoadFileType = " "
            My.Settings.RoadName = " "
            My.Settings.RsltClientContact = " "
            My.Settings.SectionID = " "
            My.Settings.TenureTerm = " "
            My.Settings.TenureWidth = " "
            My.Settings.RsltTimberMark = " "

        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the point is strictly inside the ring; STContains is False for a
    ''' point on the ring's boundary.
    ''' </summary>
    Private Function PointInPoly(ByVal pt As PointD, ByVal ring As List(Of PointD)) As Boolean
        'code for point in polygon test using the SQL Server spatial types
        Try

            Dim newbuilder = New SQLGeomBuilder.SQLGeomBuilder()
            'convert polygon ring to SQL geometry
            Dim polygeom = newbuilder.Array2SQLGeom(ring, 2)
            Dim ptwrk = SqlGeometry.Point(pt.X, pt.Y, 0)
            ' Any failure is shown to the user and then rethrown as a new generic Exception, so
            ' callers do not get the original error.
            PointInPoly = polygeom.STContains(ptwrk)
        Catch
            MsgBox("Error in point in polygon routine, msg= " + Err.Description)
            Throw New Exception("Error in Point in polygon")
        End Try
    End Function
    ''' <summary>
    ''' proj is a bare EPSG number such as "4326", without an "EPSG:" prefix; other strings fall to
    ''' Case Else.
    ''' </summary>
    Public Sub Project_2_Albers(ByVal proj As String, ByVal east As Double, ByVal north As Double, ByRef A_East As Double, ByRef A_North As Double)
        '------------------------------------------------------------------------------------'
        'Initialize the project code object that handles all conversions
        'Input dat with any geographic, UTM or Albers projection and convert to Albers for PostGIS processing
        'Called from other routines to do point to feature coversions
        '
        'proj - the EPSG code for teh input file
        '------------------------------------------------------------------------------------'
        Dim proj1 As New VBproj.Project

        Dim lati As Double
        Dim longi As Double
        ' The UTM cases go through latitude/longitude first, because LL2Albers is the only step
        ' that produces Albers.
        Select Case proj
            Case "4326", "4269"   'Geographics                              'lat, long is inverted compared to gml data from BC Wfs server
                                                                        'Looks like espg  4326 is a radian while BC data is in decimal degrees
                                                                        'At least code is present for all EPSG code expected from BC mapping
                VBproj.Project.LL2Albers(north, east, A_East, A_North) 'Geographics - convert directly to Albers
            ' The 326xx and 269xx codes for the same zone share one conversion; only zones 7 to 11
            ' are handled.
            Case "32607", "26907"                                       'Convert UTM zone 7 to Albers Projections
                proj1.UTM2LL(east, north, "7N", lati, longi)           'UTM zone 7
                VBproj.Project.LL2Albers(lati, longi, A_East, A_North) 'Convert to Albers
            Case "32608", "26908"                                       'UTM zone 8 to Albers Projected CRS
                proj1.UTM2LL(east, north, "8N", lati, longi)           'UTM zone 8
                VBproj.Project.LL2Albers(lati, longi, A_East, A_North) 'Convert to Albers
            Case "32609", "26909"
                proj1.UTM2LL(east, north, "9N", lati, longi)           'UTM Zone 9
                VBproj.Project.LL2Albers(lati, longi, A_East, A_North) 'Convert to Albers
            Case "32610", "26910"
                proj1.UTM2LL(east, north, "10N", lati, longi)           'UTM zone 10
                VBproj.Project.LL2Albers(lati, longi, A_East, A_North) 'Convert to Albers
            Case "32611", "26911"
                proj1.UTM2LL(east, north, "11N", lati, longi)           'UTM zone 11
                VBproj.Project.LL2Albers(lati, longi, A_East, A_North) 'Convert to Albers
            Case "42102"
                A_East = east                                           'Should already be in Albers.
                A_North = north

            ' On an unknown code only a message is shown, and A_East and A_North keep whatever
            ' values the caller passed in.
            Case Else
                MsgBox("Invalid projection - EPSG:" + proj)
        End Select

    End Sub
    ''' <summary>
    ''' Rings are split by closure, which is a later point equal to the ring's first point. The
    ''' first ring is always outer, and a hole is found only if it comes after the outer ring that
    ''' holds it.
    ''' </summary>
    Public Sub GeneratePolygonGML(ByVal pts As List(Of PointD), ByVal srid As String, ByVal submission As System.Text.StringBuilder)
        '-------------------------------------------------------------------------------------'
        'Simply does hole and polygon ring detection in polygons represented as a list of points 
        'with closing point repeat assumed.
        '
        ' pts - list of points with line cosing point repeated.
        ' srid is the EPSG projection code for the points
        ' submission - returned gml string to attach to feature
        '-------------------------------------------------------------------------------------'


        'Create list classes to hold the outer and inner rings to separately generate outer and inner rings
        Dim outer As New List(Of List(Of PointD))                           'Lists to hold the polygons
        Dim hole As New List(Of List(Of PointD))
        ' ih and hole are parallel lists: ih(i) is the index in outer of the ring that contains
        ' hole(i).
        Dim ih As New List(Of Integer)  '-list to hold index (ie key) of inner ring assignments to outer rings

        Dim pp As Integer = 0                                               'start of a polygon
        Dim i, j, k As Integer
        Dim ismulti As Boolean = False
        Dim firstpoly As Boolean = True
        Dim crs As String

        ' An empty or one-point list closes no ring and appends nothing. Points after the last
        ' closure are dropped.
        For i = 1 To pts.Count - 1                                          'For each closure point == start of a new ring
            ' Not (i = pp) skips comparing a new ring's start with itself on the step right after
            ' a closure.
            If pts(i) = pts(pp) And Not (i = pp) Then                       'Check for next ring start
                Dim pb As New List(Of PointD)                               'a single point ring segment
                ' The ring keeps its closing point, and since i > pp it has at least two points,
                ' so pb(1) exists.
                For j = pp To i
                    pb.Add(pts(j))
                Next

                If firstpoly Then                                           'Handle first ring
                    firstpoly = False
                    outer.Add(pb)
                Else

                    'Now check if the next poly fragment is inside one of the outer rings
                    Dim isHole As Boolean = False
                    For k = 0 To outer.Count - 1                            'loop thru out number here.
                        Dim pt As New PointD
                        ' The test uses the ring's second vertex. If that vertex lies on an outer
                        ' ring's boundary, the ring is not counted as inside it.
                        pt.X = pb(1).X
                        pt.Y = pb(1).Y
                        ' Only outer rings found so far are tested, and the first ring that
                        ' contains the point wins.
                        If PointInPoly(pt, outer.Item(k)) Then
                            isHole = True
                            Exit For
                        End If
                    Next
                    If isHole Then
                        hole.Add(pb)
                        ' After Exit For, k still holds the containing outer index.
                        ih.Add(k)                                           'Capture index to outer ring that current is inside of
                    Else
                        outer.Add(pb)
                        ' A second outer ring switches the whole output to a MultiPolygon.
                        ismulti = True
                    End If
                End If
                ' The next ring starts right after this closing point. Example: A B C A D E D
                ' gives rings A..A and D..D.
                pp = i + 1
            End If
        Next

        'Add the GML tags

        If srid.Length = 0 Then
            MsgBox("You must select a projection from the drop down box under the map.  Using Albers for now")
            crs = "EPSG:" + "42102"                                     'For now assign Albers to equal area UTM for all CRS then projection
        Else
            crs = srid
        End If
        ' srsName goes on the MultiPolygon when there is one, otherwise on the single Polygon;
        ' member Polygons carry none.
        If ismulti Then submission.Append("                     <gml:MultiPolygon srsName=""" + crs & """>" & vbCrLf)
        For j = 0 To outer.Count - 1
            If ismulti Then
                submission.Append("                        <gml:polygonMember>" & vbCrLf)
                submission.Append("                           <gml:Polygon>" & vbCrLf)
            Else
                submission.Append("                           <gml:Polygon srsName=""" + crs & """>" & vbCrLf)
            End If
            submission.Append("                              <gml:outerBoundaryIs>" & vbCrLf)
            submission.Append("                                 <gml:LinearRing>" & vbCrLf)
            submission.Append("                                    <gml:coordinates>" & vbCrLf)
            Dim ob As List(Of PointD) = outer.Item(j)
            submission.Append("                                      ")
            For i = 0 To ob.Count - 1
                submission.Append(" " + ob.Item(i).X.ToString(Globalization.CultureInfo.InvariantCulture) + "," + ob.Item(i).Y.ToString(Globalization.CultureInfo.InvariantCulture) + " ")
            Next
            submission.Append(vbCrLf)
            submission.Append("                                    </gml:coordinates>" & vbCrLf)
            submission.Append("                                 </gml:LinearRing>" & vbCrLf)
            submission.Append("                              </gml:outerBoundaryIs>" & vbCrLf)

            'Now handle the inner rings if present
            'First check that the jth outer placed is in the ring structure as it cannot 
            'on a single ring poly. Very ugly code stems from the multiple GML polygun tag placement
            '
            Dim hasinner As Boolean = False
            For i = 0 To ih.Count - 1
                ' An outer ring with no holes skips the hole scan below.
                If ih(i) = j Then hasinner = True
            Next
            If hasinner Then
                For i = 0 To hole.Count - 1                                 'span all inner rings
                    'put in inner ring tags
                    If ih(i) = j Then
                        submission.Append("                              <gml:innerBoundaryIs>" & vbCrLf)
                        submission.Append("                                 <gml:LinearRing>" & vbCrLf)
                        submission.Append("                                    <gml:coordinates>" & vbCrLf)
                        ob = hole.Item(i)
                        submission.Append("                                      ")
                        For k = 0 To ob.Count - 1
                            submission.Append(" " + ob.Item(k).X.ToString(Globalization.CultureInfo.InvariantCulture) + "," + ob.Item(k).Y.ToString(Globalization.CultureInfo.InvariantCulture) + " ")
                        Next
                        submission.Append(vbCrLf)
                        submission.Append("                                    </gml:coordinates>" & vbCrLf)
                        submission.Append("                                 </gml:LinearRing>" & vbCrLf)
                        submission.Append("                              </gml:innerBoundaryIs>" & vbCrLf)
                    End If
                Next
            End If

            submission.Append("                           </gml:Polygon>" & vbCrLf)
            If ismulti Then
                submission.Append("                        </gml:polygonMember>" & vbCrLf)
            End If
        Next

        If ismulti Then submission.Append("                     </gml:MultiPolygon>" & vbCrLf)

        Return


    End Sub

    Private Sub MainMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.Registration < 1000 Then About.ShowDialog()

    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        About.ShowDialog()
    End Sub
End Class
