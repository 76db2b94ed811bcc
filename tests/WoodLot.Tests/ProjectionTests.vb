Imports Xunit
Imports VBproj

' Reference values from PROJ's cs2cs and geod (GRS80 / WGS84).
Public Class ProjectionTests
    ''' <summary>
    ''' One point is used for every round trip and every reference value below.
    ''' </summary>
    Private Const Lat As Double = 49.25
    Private Const Lon As Double = -123.1

    <Fact>
    Public Sub Project_2_Albers_takes_UTM_and_geographic_codes_to_BC_Albers()
        Dim menu As New WoodLot_app.MainMenu
        Dim x, y As Double
        ' The first call passes degrees. The second passes the easting and northing that
        ' UTM_goes_there_and_back expects for the same point, so both must give the same Albers
        ' result, though the UTM path is only held to whole metres. The third code returns its
        ' input unchanged.
        menu.Project_2_Albers("4326", Lon, Lat, x, y)
        Assert.Equal(1211274.1748, x, 3)
        Assert.Equal(474734.1027, y, 3)

        menu.Project_2_Albers("26910", 492722.4254, 5455252.5109, x, y)
        Assert.Equal(1211274.175, x, 0)
        Assert.Equal(474734.103, y, 0)

        menu.Project_2_Albers("42102", 5, 6, x, y)
        Assert.Equal(5.0, x)
        Assert.Equal(6.0, y)
    End Sub

    <Fact>
    Public Sub Albers_goes_there_and_back()
        Dim x, y, la, lo As Double
        Project.LL2Albers(Lat, Lon, x, y)
        Project.Albers2LL(x, y, la, lo)
        ' Seven decimals of a degree is about a centimetre on the ground.
        Assert.Equal(Lat, la, 7)
        Assert.Equal(Lon, lo, 7)
    End Sub

    <Fact>
    Public Sub UTM_goes_there_and_back()
        Dim p As New Project
        Dim e, n, la, lo As Double
        Dim zone As String = ""
        p.LL2UTM(Lat, Lon, e, n, zone)
        Assert.Equal(492722.4254, e, 0)
        Assert.Equal(5455252.5109, n, 0)
        Assert.Equal("10U", zone.Trim())
        ' The inverse is given "10N" rather than the "10U" returned above, and it still recovers
        ' the point to five decimals.
        p.UTM2LL(e, n, "10N", la, lo)
        Assert.Equal(Lat, la, 5)
        Assert.Equal(Lon, lo, 5)
    End Sub

    <Fact>
    Public Sub Mercator_ellipsoidal_and_spherical_go_there_and_back()
        Dim x, y, la, lo As Double
        Project.LL2Mercator(Lat, Lon, x, y)
        Assert.Equal(-13703429.3167, x, 2)
        Assert.Equal(6285000.3363, y, 2)
        Project.Mercator2LL(x, y, la, lo)
        Assert.Equal(Lat, la, 9)
        Assert.Equal(Lon, lo, 9)

        ' The spherical form gives the same x as the ellipsoidal one, because both scale longitude
        ' by the same radius. Its y is larger, since latitude is not corrected for the ellipsoid's
        ' flattening.
        Project.LL2SphericalMercator(Lat, Lon, x, y)
        Assert.Equal(-13703429.3167, x, 1)
        Assert.Equal(6317388.1179, y, 1)
        Project.SphericalMercator2LL(x, y, la, lo)
        Assert.Equal(Lat, la, 9)
        Assert.Equal(Lon, lo, 9)

        Dim ax, ay As Double
        Project.LL2Albers(Lat, Lon, ax, ay)
        Project.Albers2Mercator(ax, ay, x, y)
        Assert.Equal(6285000.3363, y, 1)
        ' The same variables serve as input and output, so this passes only if the conversion
        ' reads x and y before writing them.
        Project.Mercator2Albers(x, y, x, y)
        Assert.Equal(ax, x, 3)
        Project.Albers2SphericalMercator(ax, ay, x, y)
        Assert.Equal(6317388.1179, y, 1)
        Project.SphericalMercator2Albers(x, y, x, y)
        Assert.Equal(ay, y, 3)
    End Sub

    <Fact>
    Public Sub Spheroid_distance_direction_and_project_follow_Vincenty()
        Dim grs80 As New Project.Spheroid(New Project.Spheroid.Radius(Project.Spheroid.GRS80))
        Dim r As New Project.Geographic(Lat * Math.PI / 180, Lon * Math.PI / 180)
        Dim s As New Project.Geographic(50 * Math.PI / 180, -120 * Math.PI / 180)
        ' On the equator, 3 degrees of longitude is the semi-major axis times 3π/180: 6378137 ×
        ' 0.05236 ≈ 333958.47 m. The heading is due east, 90 degrees.
        Assert.Equal(238987.232, grs80.distance(r, s), 2)
        Assert.Equal(68.397077, grs80.direction(r, s) * 180 / Math.PI, 5)
        Dim t As Project.Geographic = grs80.project(r, 100000, 45 * Math.PI / 180)
        Assert.Equal(49.88162073, t.lat * 180 / Math.PI, 7)
        Assert.Equal(-122.11614519, t.lon * 180 / Math.PI, 7)

        Assert.Equal(0.0, grs80.distance(r, r))
        Dim west As New Project.Geographic(0, -123 * Math.PI / 180)
        Dim east As New Project.Geographic(0, -120 * Math.PI / 180)
        Assert.Equal(333958.472, grs80.distance(west, east), 2)
        Assert.Equal(90.0, grs80.direction(west, east) * 180 / Math.PI, 5)
        ' A nearly antipodal pair is only held inside a 100 km band. This checks that the inverse
        ' still returns a sensible length in that hard case.
        Dim nearlyOpposite As New Project.Geographic(0.5 * Math.PI / 180, 179.7 * Math.PI / 180)
        Assert.InRange(grs80.distance(New Project.Geographic(0, 0), nearlyOpposite), 19900000.0, 20000000.0)
    End Sub

    <Fact>
    Public Sub Mercator_applies_its_false_easting_and_northing()
        Dim m As New Project.Mercator
        ' Sets the central meridian to -123, the false easting to 500000 and the false northing to
        ' 100. This class is fed and compared in degrees, unlike the Spheroid methods above, which
        ' take radians.
        m.setParameters(-123, 500000, 100)
        Dim p As New Project.Planar
        ' A point on the equator at the central meridian maps to exactly the false easting and
        ' false northing.
        m.asPlanar(New Project.Geographic(0, -123), p)
        Assert.Equal({500000.0, 100.0}, {p.x, p.y})
        Dim q As New Project.Geographic
        ' The northing is the ellipsoidal Mercator y of 49.25 degrees found above, plus the false
        ' northing. The point must therefore come back at latitude 49.25 on the central meridian.
        m.asGeographic(New Project.Planar(500000, 6285000.3363 + 100), q)
        Assert.Equal(49.25, q.lat, 7)
        Assert.Equal(-123.0, q.lon, 7)
    End Sub
End Class
