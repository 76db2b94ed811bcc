''' <summary>
''' Converts points between latitude/longitude in decimal degrees and planar coordinates: spherical
''' web Mercator, ellipsoidal Mercator, one fixed Albers equal-area conic, and UTM. Each
''' Albers-to-Mercator routine goes through latitude/longitude, calling an X2LL method and then an
''' LL2Y method. The shared Albers terms A_n, A_C and A_p0 are built at type initialization from
''' Spheroid_E and the phi fields through albersM and albersQ, so those fields must stay declared
''' above them. UTM conversions are instance methods that read EquatorialRadius and
''' eccentricitySquared. The nested Mercator and Spheroid classes do ellipsoidal work on mutable
''' Planar and Geographic holders.
''' </summary>
Public Class Project

    Public id As Integer = 23
    Public ellipsoidName As String = "WGS-84"
    ''' <summary>
    ''' Read, together with eccentricitySquared, only by LL2UTM and UTM2LL. The shared Albers and
    ''' Mercator code takes its ellipsoid from Radious_A, Spheroid_E and the nested Spheroid, so
    ''' changing these fields does not move those projections.
    ''' </summary>
    Public EquatorialRadius As Double = 6378137
    Public eccentricitySquared As Double = 0.00669438


    '' UNITS
    Private Const oneMiles As Double = 1609.344 ' meters 5280' feet
    Private Const oneFoot As Double = 0.3048 'meters
    ''' <summary>
    ''' Mileage-based lengths: 69 statute miles of 1609.344 m give 111044.736 m per degree of
    ''' latitude, divided by 60 and 3600 for the minute and second values. The longitude set uses 42
    ''' miles (67592.448 m) per degree and does not vary with latitude.
    ''' </summary>
    Private Const oneDegreeLat As Double = 111044.736
    Private Const oneMinuteLat As Double = 1850.7456
    Private Const oneSecondLat As Double = 30.84576
    Private Const oneDegreeLong As Double = 67592.448
    Private Const oneMinuteLong As Double = 1126.5408
    Private Const oneSecondLong As Double = 18.77568


    Private Shared PI As Double = Math.PI
    Private Shared FOURTHPI As Double = PI / 4
    Private Shared deg2rad As Double = PI / 180
    ''' <summary>
    ''' R2D further down is the same 180/π factor written as a rounded literal.
    ''' </summary>
    Private Shared rad2deg As Double = 180 / PI

    ' ellipsoid
    Private Shared Radious_A As Double = 6378137
    ''' <summary>
    ''' With f = 1/298.257222101, the next line evaluates sqrt(2f − f²), the first eccentricity,
    ''' about 0.0818. This is close to the hard-coded eccentricity in Albers2LL.
    ''' </summary>
    Private Shared Radious_RF As Double = 298.257222101
    Private Shared Spheroid_E As Double = Math.Sqrt(1 / Radious_RF + 1 / Radious_RF _
    - 1 / Radious_RF * (1 / Radious_RF))

    ' lambert
    Private Shared L0 As Double = -2.199114857512855
    ''' <summary>
    ''' These angles are in radians. phi1 (50°) and phi2 (58.5°) enter A_n as the two standard
    ''' parallels, and phi0 (π/4, 45°) sets A_p0. L0, −126°, is the central meridian that LL2Albers
    ''' subtracts.
    ''' </summary>
    Private Shared phi1 As Double = 0.8726646259971648
    Private Shared phi2 As Double = 1.0210176124166828
    Private Shared phi0 As Double = 0.7853981633974483
    ''' <summary>
    ''' False easting and northing in meters, added to the forward Albers result. Albers2LL
    ''' subtracts its own copy of 1000000 rather than reading X0.
    ''' </summary>
    Private Shared X0 As Double = 1000000
    Private Shared Y0 As Double = 0
    ''' <summary>
    ''' Cone constant n = (m1² − m2²)/(q2 − q1). Shared fields initialize in declaration order, so
    ''' Spheroid_E, phi1 and phi2 must already hold values when this line runs.
    ''' </summary>
    Private Shared A_n As Double = (albersM(phi1) * albersM(phi1) - albersM(phi2) * albersM(phi2)) / (albersQ(phi2) - albersQ(phi1))
    ''' <summary>
    ''' C = m1² + n·q1, the constant under the square root in rho = a·sqrt(C − n·q)/n.
    ''' </summary>
    Private Shared A_C As Double = albersM(phi1) * albersM(phi1) + A_n * albersQ(phi1)
    ''' <summary>
    ''' rho0, the cone radius at phi0. LL2Albers subtracts rho·cos(theta) from it, so a point on the
    ''' central meridian at phi0 lands at y = Y0.
    ''' </summary>
    Private Shared A_p0 As Double = Radious_A * Math.Sqrt(A_C - A_n * albersQ(phi0)) / A_n

    ' common constants
    Private Shared TWO_PI As Double = 2 * Math.PI
    ''' <summary>
    ''' Tolerance used by Albers2LL and phi1z, both for the polar test and for the zero-eccentricity
    ''' branch.
    ''' </summary>
    Private Shared EPSLN As Double = 0.0000000001

    Private Shared R2D As Double = 57.2957795131

    ' pg. 51
    Public Overloads Shared Sub Albers2SphericalMercator(ByVal AlbersX As Double, ByVal AlbersY As Double, ByRef x As Double, ByRef y As Double)
        Dim lat As Double = 0
        Dim lon As Double = 0
        ' If phi1z gives up, lat arrives back here as −9999 and lon stays 0, and that pair is
        ' still projected.
        Albers2LL(AlbersX, AlbersY, lat, lon)
        LL2SphericalMercator(lat, lon, x, y)
    End Sub

    ' pg. 51
    Public Overloads Shared Sub SphericalMercator2Albers(ByVal MercatorX As Double, ByVal MercatorY As Double, ByRef x As Double, ByRef y As Double)
        Dim lat As Double = 0
        Dim lon As Double = 0
        ' The intermediate lat/lon are in decimal degrees, the unit both halves use.
        SphericalMercator2LL(MercatorX, MercatorY, lat, lon)
        LL2Albers(lat, lon, x, y)
    End Sub

    ' pg. 51
    Public Overloads Shared Sub Albers2Mercator(ByVal AlbersX As Double, ByVal AlbersY As Double, ByRef x As Double, ByRef y As Double)
        Dim lat As Double = 0
        Dim lon As Double = 0
        Albers2LL(AlbersX, AlbersY, lat, lon)
        LL2Mercator(lat, lon, x, y)
    End Sub

    ' pg. 51
    Public Overloads Shared Sub Mercator2Albers(ByVal MercatorX As Double, ByVal MercatorY As Double, ByRef x As Double, ByRef y As Double)
        Dim lat As Double = 0
        Dim lon As Double = 0
        ' This is the ellipsoidal Mercator with central meridian 0 and no false offsets, unlike
        ' the spherical variant in SphericalMercator2Albers.
        Mercator2LL(MercatorX, MercatorY, lat, lon)
        LL2Albers(lat, lon, x, y)
    End Sub

    '' pg. 48
    Public Overloads Shared Sub LL2SphericalMercator(ByVal Lat As Double, ByVal Longitude As Double, ByRef x As Double, ByRef y As Double)
        ' 20037508.34 is π × 6378137, half the equator of a sphere with the WGS-84 equatorial
        ' radius. Longitude 180 therefore maps to x = 20037508.34.
        x = Longitude * 20037508.34 / 180
        ' Computes ln(tan(45° + lat/2)) in radians, turned back into degrees so that the same
        ' degree-to-meter factor applies. Lat 0 gives tan(π/4) = 1 and y = 0. At lat ±90 the
        ' tangent diverges and y is not finite.
        y = Math.Log(Math.Tan((90 + Lat) * PI / 360)) / (PI / 180)
        y = y * 20037508.34 / 180
    End Sub
    ' pg. 49
    Public Overloads Shared Sub SphericalMercator2LL(ByVal x As Double, ByVal y As Double, ByRef Lat As Double, ByRef Longitude As Double)
        ' Undoes LL2SphericalMercator: meters become degree-scaled values, then latitude comes
        ' from 2·atan(exp(y)) − π/2. For y = 0 this gives 2·(π/4) − π/2 = 0.
        Longitude = (x / 20037508.34) * 180
        Lat = (y / 20037508.34) * 180
        Lat = rad2deg * (2 * Math.Atan(Math.Exp(Lat * PI / 180)) - PI / 2)
    End Sub

    ' pg. 52
    Public Overloads Shared Sub LL2Mercator(ByVal Lat As Double, ByVal Longitude As Double, ByRef x As Double, ByRef y As Double)
        ' setParameters is not called here, so L0, X0 and Y0 stay 0. The spheroid comes from
        ' Radius(0): a = 6378137, rf 298.257222101.
        Dim geo As Geographic = New Geographic
        geo.lat = Lat
        geo.lon = Longitude
        Dim p As Planar = New Planar
        Dim k As Mercator = New Mercator

        ' asPlanar fills p, which is then copied out. For example, lat 0 and lon 1 give x =
        ' 6378137·π/180 ≈ 111319.49 and y = 0.
        k.asPlanar(geo, p)
        x = p.x
        y = p.y
    End Sub

    ' pg. 62
    Public Overloads Shared Sub Mercator2LL(ByVal x As Double, ByVal y As Double, ByRef Lat As Double, ByRef Longitude As Double)
        Dim geo As Geographic = New Geographic
        Dim p As Planar = New Planar
        p.x = x
        p.y = y
        Dim k As Mercator = New Mercator
        ' asGeographic fills geo in place and converts it to degrees before lat and lon are read
        ' back.
        k.asGeographic(p, geo)
        Lat = geo.lat
        Longitude = geo.lon
    End Sub

    ' pg. 54
    Public Shared Sub Albers2LL(ByVal albersX As Double, ByVal albersY As Double, ByRef lat As Double, ByRef lon As Double)
        ' Local variables
        Dim longitude As Double
        Dim latitude As Double

        ' The ByRef lat serves as radian scratch throughout, and lon is written only at the end.
        ' When phi1z fails, lat is left at −9999 and lon keeps the caller's value.
        Dim Easting As Double = albersX
        Dim Northing As Double = albersY

        ' By their use below: #0 is removed as false easting, and #1 stands in for rho0. #3 is
        ' added back as the central meridian and holds the same value as L0. #5 divides theta and
        ' scales rho as the cone constant n. #6 is the semi-major axis and #7 plays the constant
        ' C. #8 and #9 are the eccentricity and its square.
        Dim csCoordSysProjectionParameter0 As Double = 1000000 'Projection Parameter #0 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter1 As Double = 5629257.03843683 'Projection Parameter #1 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter2 As Double = 0 'Projection Parameter #2 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter3 As Double = -2.19911485751285 'Projection Parameter #3 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter4 As Double = 0.766044443118978 'Projection Parameter #4 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter5 As Double = 0.809355906559094 'Projection Parameter #5 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter6 As Double = 6378137 'Projection Parameter #6 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter7 As Double = 1.64974678412603 'Projection Parameter #7 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter8 As Double = 0.0818191911198877 'Projection Parameter #8 (Projection-Dependent) []
        Dim csCoordSysProjectionParameter9 As Double = 0.0066943800355127 'Projection Parameter #9 (Projection-Dependent) []

        Dim rho As Double
        Dim sinPhi As Double
        Dim sinThetaTemp As Double
        Dim theta As Double
        Dim Ese As Double
        Dim E2 As Double
        Dim ellipsoidRadius As Double
        Dim sign As Double
        Dim ql As Double

        '''''''''''''''''''''
        ' Set return values
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '                   Albers Equal Area Conic Projection
        '
        ' Inverse projection
        '                  Camera parameters
        '                  Easting =     1955126.428104
        '                  Northing=     5967591.303417
        ' 
        '                  Projection
        '                  Method = albers; 
        ' Label should be:	Latlong * WGS 84 * Latitude Longitude
        '	Unit =	degree
        '	DatumType = HorizontalDatum
        '	Ellipsoid = 1.027419628736582e7; 1.027252302789895e7;
        '	Need ellipse to get first eccentricity, Ese, and E2, the first eccentricity
        '                               squared, because qs function below uses
        '                               eccentricity to the 4th power.
        '	Note: need the following to be lon/lat, not UTM or lambert E/N
        '	Albers Projection_Parameters:
        '	1. csCoordSysProjectionParameter0 - False Easting
        '	2. csCoordSysProjectionParameter1 - False Northing
        '	3 csCoordSysProjectionParameter2 - Projection Center Longitude
        '	4. csCoordSysProjectionParameter3 - Projection Center Latitude
        '	5. csCoordSysProjectionParameter4 - Standard Parallel 1
        '	6. csCoordSysProjectionParameter5 - Standard Parallel 2
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Ese = csCoordSysProjectionParameter8 'csEllipsoid;
        E2 = csCoordSysProjectionParameter9 'csEllipsoid;
        ellipsoidRadius = csCoordSysProjectionParameter6 'csEllipsoid;

        ' Inverse equations
        '************************************************************************/
        Easting -= csCoordSysProjectionParameter0
        ' Mirrors y = rho0 − rho·cos(theta): subtracting the northing from #1 leaves
        ' rho·cos(theta), and adding #2, which is 0, changes nothing. Easting and Northing are now
        ' the two legs of rho.
        Northing = csCoordSysProjectionParameter1 - Northing + csCoordSysProjectionParameter2

        ' For a negative cone constant, rho and both atan2 arguments flip sign to keep theta in
        ' the right quadrant. With #5 positive, the first branch runs.
        If csCoordSysProjectionParameter5 >= 0 Then
            rho = Math.Sqrt(Easting * Easting + Northing * Northing)
            sign = 1
        Else
            rho = -1 * Math.Sqrt(Easting * Easting + Northing * Northing)
            sign = -1
        End If

        'Need to distinguish between northern and southern hemisphere
        '
        '  From Snyder, this is ALTERNATIVE to:
        '	   theta = ArcTan (Easting / (rho0 - Northing));
        '	The above formula is ok for Northern hemisphere.
        ' 
        '	However, for Southern hemisphere, for rho0 - Northing to be < 0,
        '	the false norhting (csCoordSysProjectionParameter1) has to be larger than
        '	central meridian latitude, which is weird.

        theta = 0
        ' At rho = 0 the point is the cone apex, where atan2(0, 0) has no direction, so theta
        ' stays 0.
        If rho <> 0 Then
            theta = Math.Atan2((sign * Easting), (sign * Northing))
        End If

        ' modifications to accommodate + and - C1 
        sinThetaTemp = rho * csCoordSysProjectionParameter5 / csCoordSysProjectionParameter6
        'Need to figure out sign of Sin Phi. This relates to hemisphere. 
        ql = (csCoordSysProjectionParameter7 - sinThetaTemp * sinThetaTemp) / csCoordSysProjectionParameter5
        ' This is the ellipsoidal path. sinPhi is computed as 1 − (1 − e²)/(2e)·ln((1 − e)/(1 +
        ' e)), which is q at the pole, not a sine.
        If Ese >= EPSLN Then
            sinPhi = 1 - (0.5 * (1.0 - E2) * Math.Log((1.0 - Ese) / (1.0 + Ese))) / Ese
            ' When |q| matches the polar q within EPSLN, latitude is set straight to ±π/2. This is
            ' needed because phi1z divides by cos φ, which is zero at a pole.
            If Math.Abs(Math.Abs(sinPhi) - Math.Abs(ql)) > EPSLN Then
                lat = phi1z(Ese, ql)
                ' phi1z returns −9999 after 25 passes without convergence. Exiting here leaves
                ' that value in lat and does not assign lon.
                If lat = -9999 Then Exit Sub

            Else
                If ql >= 0 Then
                    lat = PI * 0.5
                Else
                    lat = -0.5 * PI

                End If
            End If

        Else

            ' Reached only for an eccentricity below EPSLN. In that case phi1z returns asin(q/2),
            ' the spherical answer, without iterating.
            lat = phi1z(Ese, ql)
            If lat = -9999 Then Exit Sub

        End If

        'longitude
        longitude = adjust_lon(theta / csCoordSysProjectionParameter5 + csCoordSysProjectionParameter3)


        'lat, lon expected in decimal degrees
        latitude = lat * 180.0 / PI
        longitude = longitude * 180 / PI

        ' The ByRef lat held radians up to here and is now overwritten with degrees.
        lat = latitude
        lon = longitude
    End Sub

    ''' <summary>
    ''' Forward Albers from decimal degrees, using the shared n, C and rho0. Worked case: lat 45,
    ''' lon −126 convert to phi0 and L0, so theta = 0 and rho equals A_p0. The result is x = X0 =
    ''' 1000000 and y = 0, up to rounding.
    ''' </summary>
    Public Shared Sub LL2Albers(ByVal lat As Double, ByVal lon As Double, ByRef x As Double, ByRef y As Double)
        '// Convert decimal degrees to radians
        lat = lat / 180.0 * PI
        lon = lon / 180 * PI
        Dim rho As Double
        ' albersQ expects radians, so the degree conversion above must come first.
        Dim q As Double = albersQ(lat)
        ' Angle of the point around the cone apex: the longitude offset scaled by n.
        Dim theta As Double = A_n * (lon - L0)
        rho = Radious_A * Math.Sqrt(A_C - A_n * q) / A_n
        ' x grows eastward from X0. Because y is rho0 − rho·cos(theta), points poleward of phi0,
        ' which have a smaller rho, get a positive y.
        x = rho * Math.Sin(theta) + X0
        y = A_p0 - rho * Math.Cos(theta) + Y0

    End Sub

    ' pg. 55
    Public Sub LL2UTM(ByVal Lat As Double, ByVal Longi As Double, ByRef UTMeast As Double, ByRef UTMnorth As Double, ByRef UTMzone As String)

        ' This local copy shadows the field of the same name. N and M read Me.EquatorialRadius
        ' directly.
        Dim eccentricitySquared As Double = Me.eccentricitySquared
        ' UTM scale factor on the central meridian; both easting and northing are multiplied by
        ' it.
        Dim k0 As Double = 0.9996
        Dim LatRad As Double
        Dim LongRad As Double
        Dim LongTempRad As Double
        Dim MerdianDeg As Double = 0
        Dim eccentricitySquaredPrime As Double = 0
        Dim N As Double
        Dim T As Double
        Dim C As Double
        Dim A As Double
        Dim M As Double
        ' Wraps longitude into [−180, 180) using Int, which floors. For example, 190 gives 370 −
        ' 360 − 180 = −170, and −190 gives −10 + 360 − 180 = 170.
        Dim LongTemp As Double = Longi + 180 - Int((Longi + 180) / 360) * 360 - 180 ' -180.00 .. 179.9

        LatRad = Lat * deg2rad
        LongRad = LongTemp * deg2rad
        LongTempRad = 0

        ' Six-degree zones are counted from −180. LongTemp −170 gives Int(10/6) + 1 = 2, and 179.9
        ' gives 60.
        Dim ZoneNumber As Integer = Int((LongTemp + 180) / 6) + 1

        ' Between 56 and 64 north, longitudes from 3 to 12 east go into zone 32. The computed zone
        ' is overridden only in that box.
        If Lat >= 56.0 And Lat < 64.0 And LongTemp >= 3.0 And LongTemp < 12.0 Then
            ZoneNumber = 32
        End If


        ' Special zones for Svalbard ******************************/
        If Lat >= 72.0 And Lat < 84.0 Then
            ' Between 72 and 84 north, longitudes 0–42 map to zones 31, 33, 35 and 37, which have
            ' uneven widths. Zones 32, 34 and 36 are not assigned there.
            If LongTemp >= 0.0 And LongTemp < 9.0 Then
                ZoneNumber = 31
            ElseIf LongTemp >= 9.0 And LongTemp < 21.0 Then
                ZoneNumber = 33
            ElseIf LongTemp >= 21.0 And LongTemp < 33.0 Then
                ZoneNumber = 35
            ElseIf LongTemp >= 33.0 And LongTemp < 42.0 Then
                ZoneNumber = 37
            End If
        End If


        'point-of-origin
        MerdianDeg = (ZoneNumber - 1) * 6 - 180 + 3


        ' Central meridian at the middle of the zone: zone 2 gives 6 − 180 + 3 = −171. The zone
        ' string built next uses Str, which puts a leading space before a non-negative number, so
        ' zone 10 in band U reads " 10U".
        LongTempRad = MerdianDeg * deg2rad


        ' MAP Projection
        'UTM letter designator
        UTMzone = Str(ZoneNumber) & Me.UTMLetterDesignator(Lat)


        ' Second eccentricity squared, e′² = e²/(1 − e²), used by C and by the higher-order terms.
        eccentricitySquaredPrime = eccentricitySquared / (1 - eccentricitySquared)
        N = Me.EquatorialRadius / (Math.Sqrt(1 - eccentricitySquared * Math.Sin(LatRad) * Math.Sin(LatRad)))
        ' T = tan²φ and C = e′²cos²φ are the series variables. At the equator, T = 0 and C = e′².
        T = Math.Tan(LatRad) * Math.Tan(LatRad)

        C = eccentricitySquaredPrime * Math.Cos(LatRad) * Math.Cos(LatRad)
        ' A is the longitude offset from the central meridian in radians, scaled by cos φ. It
        ' drives the power series for both easting and northing.
        A = Math.Cos(LatRad) * (LongRad - LongTempRad)
        ' Meridian arc length from the equator, a four-term series in e². At latitude 0 every term
        ' vanishes and M = 0.
        M = Me.EquatorialRadius * ( _
            (1 - eccentricitySquared / 4 - 3 * eccentricitySquared * eccentricitySquared / 64 - 5 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 256) * LatRad _
            - (3 * eccentricitySquared / 8 + 3 * eccentricitySquared * eccentricitySquared / 32 + 45 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 1024) * Math.Sin(2 * LatRad) _
            + (15 * eccentricitySquared * eccentricitySquared / 256 + 45 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 1024) * Math.Sin(4 * LatRad) _
            - (35 * eccentricitySquared * eccentricitySquared * eccentricitySquared / 3072) * Math.Sin(6 * LatRad))


        ' Adds the 500000 m false easting, so a point on the central meridian (A = 0) gets an
        ' easting of exactly 500000.
        UTMeast = k0 * N * (A + (1 - T + C) * A * A * A / 6 + (5 - 18 * T + T * T + 72 * C - 58 * eccentricitySquaredPrime) * A * A * A * A * A / 120) + 500000.0

        ' At A = 0 the northing reduces to k0·M, the scaled meridian distance.
        UTMnorth = k0 * (M + N * Math.Tan(LatRad) * (A * A / 2 + (5 - T + 9 * C + 4 * C * C) * A * A * A * A / 24 + (61 - 58 * T + T * T + 600 * C - 330 * eccentricitySquaredPrime) * A * A * A * A * A * A / 720))

        ' Southern latitudes get a 10000000 m false northing. UTM2LL removes it for band letters
        ' before N.
        If Lat < 0 Then
            UTMnorth = UTMnorth + 10000000.0 ' 10000000 meter offset for sourthern hemisphere
        End If

    End Sub

    '' pg. 57
    Public Sub UTM2LL(ByVal UTMEast As Double, ByVal UTMNorth As Double, ByVal UTMZone As String, ByRef Lat As Double, ByRef Longi As Double)

        Dim k0 As Double = 0.9996
        Dim A As Double = Me.EquatorialRadius
        Dim E As Double = Me.eccentricitySquared
        Dim EE2 As Decimal
        ' e1 = (1 − sqrt(1 − e²))/(1 + sqrt(1 − e²)), the small parameter of the
        ' footpoint-latitude series.
        Dim e1 As Double = (1 - Math.Sqrt(1 - E)) / (1 + Math.Sqrt(1 - E))
        Dim MerdianDeg As Double = 0
        Dim m4 As Double
        Dim u4 As Double
        Dim N As Double
        Dim T As Double
        Dim C As Double
        Dim M As Double
        Dim mu As Double
        Dim UTMEastCorrected As Double
        Dim UTMNorthCorrected As Double
        Dim letter As String

        Dim scaledEasting As Double
        Dim zon As Integer
        Dim letterbit As Integer

        UTMEastCorrected = UTMEast - 500000.0
        UTMNorthCorrected = UTMNorth
        ' The last character is the band letter, and everything before it is the zone number,
        ' converted implicitly to Integer. An empty zone string makes Substring(0, −1) throw.
        zon = UTMZone.Substring(0, UTMZone.Length - 1)
        letter = UTMZone.Substring(UTMZone.Length - 1, 1)
        ' Letters from N onward count as northern; earlier ones have the 10000000 m false northing
        ' removed. The comparison is by character code, so Z or any lower-case letter also counts
        ' as northern.
        If Asc(letter) - Asc("N") >= 0 Then
            letterbit = 1
        Else
            letterbit = 0
            UTMNorthCorrected -= 10000000.0
        End If

        ' Uses the same zone-center formula as LL2UTM: zone 33 gives 192 − 180 + 3 = 15.
        MerdianDeg = (zon - 1) * 6 - 180 + 3
        EE2 = E / (1 - E)

        ' u4 is the meridian distance with the scale factor removed. mu divides it by the
        ' arc-length factor, giving the rectifying latitude in radians.
        u4 = UTMNorthCorrected / k0
        mu = u4 / (A * (1 - E / 4 - 3 * E * E / 64 - 5 * E * E * E / 256))
        ' M here is the footpoint latitude in radians, not the arc length M of LL2UTM. N, T and C
        ' are all taken at it.
        M = mu + (3 * e1 / 2 - 27 * e1 * e1 * e1 / 32) * Math.Sin(2 * mu) + (21 * e1 * e1 / 16 - 55 * e1 * e1 * e1 * e1 / 32) * Math.Sin(4 * mu) + (151 * e1 * e1 * e1 / 96 * Math.Sin(6 * mu))
        N = A / Math.Sqrt(1 - E * Math.Sin(M) * Math.Sin(M))
        T = Math.Tan(M) * Math.Tan(M)
        C = EE2 * Math.Cos(M) * Math.Cos(M)

        ' Calculate Distance from the footprint of the central meridian to the
        ' foot of perpendicular from P onto the central meridian
        m4 = A * (1 - E) / ((1 - E * Math.Sin(M) * Math.Sin(M)) ^ 1.5)
        ' scaledEasting is the easting offset scaled by N·k0. The latitude and longitude
        ' corrections below are power series in it.
        scaledEasting = (UTMEastCorrected / (N * k0))
        ' And find the point
        Lat = M - (N * Math.Tan(M) / m4) * (scaledEasting * scaledEasting / 2 - (5 + 3 * T + 10 * C - 4 * C * C - 9 * EE2) * scaledEasting * scaledEasting * scaledEasting * scaledEasting / 24 _
                + (61 + 90 * T + 298 * C + 45 * T * T - 252 * EE2 - 3 * C * C) * scaledEasting * scaledEasting * scaledEasting * scaledEasting * scaledEasting * scaledEasting / 720)

        ' Convert values to degrees and adjust longBase to center of 6 degree zone
        Lat = Lat * rad2deg

        ' Calculate longitude
        Longi = (scaledEasting - (1 + 2 * T + C) * scaledEasting * scaledEasting * scaledEasting / 6 + (5 - 2 * C + 28 * T - 3 * C * C + 8 * EE2 + 24 * T * T) * scaledEasting * scaledEasting * scaledEasting * scaledEasting * scaledEasting / 120) / Math.Cos(M)

        ' The series gives a longitude offset in radians. It is converted and added to the zone's
        ' central meridian, so a zero easting offset returns exactly MerdianDeg.
        Longi = MerdianDeg + Longi * rad2deg


    End Sub

    Public Function UTMLetterDesignator(ByVal Lat As Double) As Char
        Dim LetterDesignator As Char
        If 84.0 >= Lat And Lat >= 72.0 Then
            LetterDesignator = "X"
        ElseIf 72 > Lat And Lat >= 64 Then
            LetterDesignator = "W"
        ElseIf 64 > Lat And Lat >= 56 Then
            LetterDesignator = "V"
        ElseIf 56 > Lat And Lat >= 48 Then
            LetterDesignator = "U"
        ElseIf 48 > Lat And Lat >= 40 Then
            LetterDesignator = "T"
        ElseIf 40 > Lat And Lat >= 32 Then
            LetterDesignator = "S"
        ElseIf 32 > Lat And Lat >= 24 Then
            LetterDesignator = "R"
        ElseIf 24 > Lat And Lat >= 16 Then
            LetterDesignator = "Q"
        ElseIf 16 > Lat And Lat >= 8 Then
            LetterDesignator = "P"
        ElseIf 8 > Lat And Lat >= 0 Then
            LetterDesignator = "N"
        ElseIf 0 > Lat And Lat >= -8 Then
            LetterDesignator = "M"
        ElseIf -8 > Lat And Lat >= -16 Then
            LetterDesignator = "L"
        ElseIf -16 > Lat And Lat >= -24 Then
            LetterDesignator = "K"
        ElseIf -24 > Lat And Lat >= -32 Then
            LetterDesignator = "J"
        ElseIf -32 > Lat And Lat >= -40 Then
            LetterDesignator = "H"
        ElseIf -40 > Lat And Lat >= -48 Then
            LetterDesignator = "G"
        ElseIf -48 > Lat And Lat >= -56 Then
            LetterDesignator = "F"
        ElseIf -56 > Lat And Lat >= -64 Then
            LetterDesignator = "E"
        ElseIf -64 > Lat And Lat >= -72 Then
            LetterDesignator = "D"
        ElseIf -72 > Lat And Lat >= -80 Then
            LetterDesignator = "C"
        Else
            ' Latitudes above 84 or below −80, and NaN, fall through to Z, which LL2UTM appends as
            ' is.
            LetterDesignator = "Z"
        End If
        Return LetterDesignator
    End Function

    ''' <summary>
    ''' Solves q = (1 − e²)[sinφ/(1 − e²sin²φ) − (1/2e)·ln((1 − e sinφ)/(1 + e sinφ))] for φ in
    ''' radians. It starts from the spherical value asin(q/2) and returns −9999 if 25 steps never
    ''' get below 1e−7.
    ''' </summary>
    Private Shared Function phi1z(ByVal eccent As Double, ByVal qs As Double) As Double
        '/********************************************************************/
        '/*                               PHI1Z                              */
        '/*                                                                  */
        '      Function to compute the latitude angle, phi1, for the inverse of the
        '      Lambert Azimuthal Equal Area, and Albers Conical Equal Area projections
        '      and the inverse of the LAMBERT_CONFORMAL_CONIC
        '/********************************************************************/
        Dim delta_phi As Double
        Dim sinphi As Double
        Dim cosphi As Double
        Dim con, com As Double
        Dim eccnts As Double
        ' asinz clamps q/2 into [−1, 1], so rounding near a pole cannot make Asin return NaN.
        Dim dphi As Double = asinz(0.5 * qs)

        If (eccent < EPSLN) Then Return dphi
        eccnts = eccent * eccent
        ' For phi same as inverse_lamazi_eqa.pas in TNT36BASE.DLL
        Dim i As Integer
        For i = 1 To 25 Step 1
            sinphi = Math.Sin(dphi)
            cosphi = Math.Cos(dphi)
            con = eccent * sinphi
            com = 1 - con * con
            ' Newton step. The bracket equals (qs − q(φ))/(1 − e²); multiplying by (1 −
            ' e²sin²φ)²/(2cosφ) divides the residual by dq/dφ.
            delta_phi = (0.5 * com * com / cosphi) * (qs / (1 - eccnts) - sinphi / com + (0.5 / eccent) * Math.Log((1 - con) / (1 + con)))
            dphi += delta_phi
            If (Math.Abs(delta_phi) <= 0.0000001) Then Return dphi
        Next i

        ' Failure marker that Albers2LL tests for.
        Return -9999
    End Function
    '*******************************************************************************
    Private Shared Function deg_rad(ByVal ang As Double) As Double
        'ang * DEG_TO_RAD
        Return ang * (Math.PI / 180.0)
    End Function

    ''' <summary>
    ''' Mercator easting on the WGS84 equatorial radius with central meridian 0. Longitude 180 gives
    ''' 6378137·π ≈ 20037508.34.
    ''' </summary>
    Private Shared Function merc_x(ByVal lon As Double) As Double
        Dim WGS84_RADIUS As Double = 6378137.0             '/* WGS84 Equatorial Radius in meters */
        Return WGS84_RADIUS * deg_rad(lon)
        '/* using WGS84 parameters */
    End Function
    ''' <summary>
    ''' Ellipsoidal Mercator northing in meters from latitude in degrees. The eccentricity is
    ''' derived from the equatorial and polar radii.
    ''' </summary>
    Private Shared Function merc_y(ByVal lat As Double) As Double

        Const WGS84_RB As Double = 6356752.3142   '/* WGS84 Ellipsoid Polar Radius in meters */
        Const WGS84_RA As Double = 6378137.0            '/* WGS84 Equatorial Radius in meters */

        Dim k, con, dphi, sinphi, Bo1, lp, lpm, dpm, esltsq As Double


        ' Clamping to ±89.5 keeps tan and log finite; every latitude beyond that returns the 89.5
        ' value.
        If (lat > 89.5) Then lat = 89.5
        If (lat < -89.5) Then lat = -89.5
        Bo1 = WGS84_RA
        lp = WGS84_RB
        dpm = lp / Bo1
        esltsq = 1 - dpm * dpm
        ' k is the first eccentricity, sqrt(1 − (b/a)²).
        k = Math.Sqrt(esltsq)

        dphi = deg_rad(lat)
        sinphi = Math.Sin(dphi)

        lpm = k * sinphi

        con = 0.5 * k

        lpm = Math.Pow(((1 - lpm) / (1 + lpm)), con)
        ' ts = tan(π/4 − φ/2)/((1 − e sinφ)/(1 + e sinφ))^(e/2). At lat 0 both parts are 1, so the
        ' return is −a·ln 1 = 0.
        Dim ts As Double = Math.Tan(0.5 * (PI * 0.5 - dphi)) / lpm

        Return (-(Bo1 * Math.Log(ts)))
    End Function


    ''' <summary>
    ''' Wraps an angle in radians toward [−π, π], using a coarser reduction the farther out it is.
    ''' For example, 10 loses one whole 2π turn to become 3.717; the next pass subtracts sign·2π to
    ''' reach −2.566, and the loop stops.
    ''' </summary>
    Private Shared Function adjust_lon(ByVal x As Double) As Double
        Dim count As Integer = 0
        ' count passes maxCount after the fifth pass, so the loop runs at most five times.
        Dim maxCount As Double = 4
        Dim maxLong As Double = 2147483647
        Dim dblLong As Double = 4.61168601E+18
        Do
            If Math.Abs(x) <= PI Then
                Exit Do
            ElseIf (Math.Floor(Math.Abs(x / PI)) < 2) Then
                x -= sign(x) * TWO_PI
            ElseIf ((Math.Floor(Math.Abs(x / TWO_PI)) < maxLong)) Then
                x -= Math.Floor(x / TWO_PI) * TWO_PI
            ElseIf ((Math.Floor(Math.Abs(x / (maxLong * TWO_PI))) < maxLong)) Then
                x -= Math.Floor(x / (maxLong * TWO_PI)) * (TWO_PI * maxLong)
            ElseIf ((Math.Floor(Math.Abs(x / (dblLong * TWO_PI))) < maxLong)) Then
                x -= Math.Floor(x / (dblLong * TWO_PI)) * (TWO_PI * dblLong)
            Else
                x -= sign(x) * TWO_PI

            End If
            count += 1
            If (count > maxCount) Then
                Exit Do
            End If

        Loop While True

        Return (x)
    End Function
    '******************************************************************************
    Private Shared Function sign(ByVal x As Double) As Double
        'returns sign of x(defined as +/- 1).
        If (x < 0) Then Return (-1)
        ' Zero and positive values both give 1; only negatives give −1.
        Return (1)

    End Function
    ''' <summary>
    ''' Converts spherical Mercator northing in meters back to latitude in degrees on radius
    ''' Radious_A, via 2·atan(exp(m/a)) − π/2. m = 0 gives 0.
    ''' </summary>
    Private Shared Function LatMMtoDeg(ByVal m As Double) As Double
        Dim lat As Double = m / Radious_A
        lat = Math.Exp(lat)
        lat = 2 * Math.Atan(lat) - PI / 2
        lat = lat * R2D
        Return lat
    End Function
    ''' <summary>
    ''' Arcsine with its argument clamped to [−1, 1], so values pushed just past ±1 by rounding
    ''' return ±π/2.
    ''' </summary>
    Private Shared Function asinz(ByVal con As Double) As Double
        If (Math.Abs(con) > 1) Then
            If (con > 1) Then
                con = 1
            Else
                con = -1
            End If
        End If

        Return (Math.Asin(con))
    End Function
    '/* forward equations--mapping lat,long to x,y
    '  ----------------------------------------------------------------- */
    Private Shared Function albersQ(ByVal lat As Double) As Double
        ' q(φ) for the shared eccentricity, with φ in radians. It is 0 at the equator and odd in
        ' φ. With e = 0 it gives NaN, since 1/(2e) is infinite while the log is 0.
        Dim q As Double = (1 - Spheroid_E * Spheroid_E) * (Math.Sin(lat) / (1 - Spheroid_E * Spheroid_E * Math.Pow(Math.Sin(lat), 2)) - 1 / (2 * Spheroid_E) * Math.Log((1 - Spheroid_E * Math.Sin(lat)) / (1 + Spheroid_E * Math.Sin(lat))))
        Return q
    End Function
    ''' <summary>
    ''' m(φ) = cosφ/sqrt(1 − e²sin²φ): 1 at the equator and 0 at a pole.
    ''' </summary>
    Private Shared Function albersM(ByVal lat As Double) As Double
        Dim m As Double = Math.Cos(lat) / Math.Sqrt(1 - Spheroid_E * Spheroid_E * Math.Pow(Math.Sin(lat), 2))
        Return m
    End Function
    ''' <summary>
    ''' Ellipsoidal Mercator on a GRS80 Spheroid. asPlanar and asGeographic work in decimal degrees
    ''' and wrap the radian-based forward and inverse. The central meridian and false offsets stay 0
    ''' unless setParameters is called.
    ''' </summary>
    Public Class Mercator

        ' Spheroid must impement .getA() and .getE()
        Private currentSpheroid As Spheroid = New Spheroid(New Spheroid.Radius(0))
        ''' <summary>
        ''' Central meridian in radians; false easting and northing in meters.
        ''' </summary>
        Private L0 As Double
        Private X0 As Double
        Private Y0 As Double

        ''' <summary>
        ''' Scratch holder for asPlanar, so the caller's Geographic keeps its degree values.
        ''' </summary>
        Private q As Geographic = New Geographic

        Sub New()

        End Sub

        '/**
        '* centralMeridian in degrees
        '*/
        Public Sub setParameters(ByVal centralMeridian As Double, ByVal falseEasting As Double, ByVal falseNorthing As Double)
            ' Only the meridian is converted; the offsets are used as given.
            L0 = centralMeridian / 180 * PI
            X0 = falseEasting
            Y0 = falseNorthing
        End Sub

        Public Sub asPlanar(ByVal q0 As Geographic, ByVal p As Planar)
            '// Convert decimal degrees to radians
            q.lat = q0.lat / 180 * PI '* decimal degrees to radians
            q.lon = q0.lon / 180 * PI

            forward(q, p)


        End Sub

        Public Sub asGeographic(ByVal p As Planar, ByVal q As Geographic)
            ' Unlike asPlanar, this works directly on the caller's q: inverse writes radians
            ' there, and the next lines turn them into degrees in place.
            inverse(p, q)

            '// Convert radians to decimal degrees
            q.lat = q.lat * 180 / PI
            q.lon = q.lon * 180 / PI
        End Sub

        Private Sub forward(ByVal q As Geographic, ByVal p As Planar)
            Dim a As Double = currentSpheroid.getA()
            Dim ee As Double = currentSpheroid.getE()
            ' Arc length along the equator from the central meridian, plus X0.
            p.x = a * (q.lon - L0) + X0
            ' Computes a times the isometric latitude: (a/2)·ln[(1 + sinφ)/(1 − sinφ)·((1 − e
            ' sinφ)/(1 + e sinφ))^e]. Lat 0 gives ln 1 = 0, so y = Y0.
            p.y = a / 2 * Math.Log((1 + Math.Sin(q.lat)) / (1 - Math.Sin(q.lat)) * Math.Pow(((1 - ee * Math.Sin(q.lat)) / (1 + ee * Math.Sin(q.lat))), ee)) + Y0

        End Sub

        Private Sub inverse(ByVal p As Planar, ByVal q As Geographic)
            Dim a As Double = currentSpheroid.getA()
            Dim eps As Double
            Dim ee As Double = currentSpheroid.getE()
            Dim latOld As Double
            Dim latNew As Double
            Dim lon As Double
            ' t = exp(−(y − Y0)/a). The spherical latitude π/2 − 2·atan(t) is the starting guess.
            Dim t As Double = Math.Exp(-(p.y - Y0) / a)
            latOld = PI / 2 - 2 * Math.Atan(t)
            eps = 10000

            Do
                ' Fixed-point update of the ellipsoidal latitude. It repeats until two successive
                ' values differ by at most 1e−14; there is no pass counter.
                latNew = PI / 2 - 2 * Math.Atan(t * Math.Pow(((1 - ee * Math.Sin(latOld)) / (1 + ee * Math.Sin(latOld))), ee / 2))
                eps = Math.Abs(latNew - latOld)
                latOld = latNew
            Loop While (eps > 0.00000000000001)

            ' Longitude needs no iteration, because x in forward is linear in it.
            lon = (p.x - X0) / a + L0
            q.lat = latOld
            q.lon = lon
        End Sub

    End Class
    ''' <summary>
    ''' Ellipsoid built from a Radius: derives b, flattening f, e² and e, plus the meridian-arc
    ''' coefficients t1–t6 used by M. distance, direction and project solve geodesics iteratively
    ''' through deltaLongitude, mu2, bigA and bigB. All of them take Geographic latitudes and
    ''' longitudes in radians.
    ''' </summary>
    Public Class Spheroid
        ''' <summary>
        ''' Type codes matching the cases in Radius.New.
        ''' </summary>
        Public Const GRS80 As Integer = 0
        Public Const WGS72 As Integer = 1
        Public Const CLARKE As Integer = 2

        Public a As Double, b As Double, f As Double, e As Double
        Private es As Double
        ''' <summary>
        ''' Set once in the constructor and read only by M.
        ''' </summary>
        Private t1 As Double, t2 As Double, t3 As Double, t4 As Double, t5 As Double, t6 As Double

        Public Class Radius
            Public a As Double 'semi-major axis
            Public b As Double 'semi-minor axis
            Public rf As Double 'reciprocal flattening

            ''' <summary>
            ''' Each ellipsoid fills either b or rf and marks the other with −1. A type other than
            ''' 0, 1 or 2 leaves a, b and rf at 0.
            ''' </summary>
            Public Sub New(ByVal type As Integer)
                Select Case type

                    Case 0 ' GRS80
                        a = 6378137
                        b = -1
                        rf = 298.257222101
                    Case 1 ' WGS72
                        a = 6378135
                        b = 6356750.5
                        rf = -1
                    Case 2 'CLARKE = 2
                        a = 6378206.4
                        b = 6356583.8
                        rf = -1
                End Select
            End Sub
        End Class
        Public Sub New(ByVal rad As Radius)

            a = rad.a
            ' GRS80 reaches the else branch through b = −1 and derives b = a(1 − f). WGS72 and
            ' Clarke supply b and derive f = 1 − b/a. An all-zero Radius makes f = 1/0, which is
            ' infinite in Double.
            If rad.b > 1 Then
                'Spheroid defined by major and minor axes.
                b = rad.b
                f = 1.0 - (b / a)
            Else
                'Spheroid defined by major axis and reciprocal flattening.
                f = 1 / rad.rf
                b = a - (a * f)
            End If

            ' e² = 2f − f²; for f = 1/298.257222101 this is about 0.00669438.
            es = f + f - f * f
            e = Math.Sqrt(es)

            '// Compute constants used for ellipsoidal calculations
            Dim Cn As Double = (a * (1 - es))
            ' Powers of e² up to the fifth feed t1–t6. Cn = a(1 − e²) is their common factor.
            Dim es2, es3, es4, es5 As Double
            es2 = es * es
            es3 = es2 * es
            es4 = es3 * es
            es5 = es4 * es

            ' t1 multiplies the latitude itself, and t2–t6 the sines of 2φ through 10φ. The
            ' divisions by 2, 4, 6, 8 and 10 come from integrating each cosine term.
            t1 = Cn * (1 + 3 * es / 4 + 45 * es2 / 64 + 175 * es3 / 256 + 11025 * es4 / 16384 + 43659 * es5 / 65536)
            t2 = (Cn * (3 * es / 4 + 15 * es2 / 16 + 525 * es3 / 512 + 2205 * es4 / 2048 + 72765 * es5 / 65536)) / 2.0
            t3 = (Cn * (15 * es2 / 64 + 105 * es3 / 256 + 2205 * es4 / 4096 + 10395 * es5 / 16384)) / 4.0
            t4 = (Cn * (35 * es3 / 512 + 315 * es4 / 2048 + 31185 * es5 / 131072)) / 6.0
            t5 = (Cn * (315 * es4 / 16384 + 3465 * es5 / 65536)) / 8.0
            t6 = (Cn * (693 * es5 / 131072)) / 10.0
        End Sub


        Public Function getA() As Double
            Return a
        End Function

        Public Function getB() As Double
            Return b
        End Function

        Public Function getF() As Double
            Return f
        End Function

        Public Function getE() As Double
            Return e
        End Function


        ''/**
        ''* Distance method for Spheroid, using geodetic longitudes and latitudes based on the Forward and Inverse
        ''* Solutions to Vincenty.
        ''* @param {Geographic} r Departure
        ''* @param {Geographic} s Destination
        ''* @constructor
        ''*/
        Function distance(ByVal r As Geographic, ByVal s As Geographic) As Double
            Dim alpha1 As Double
            Dim longitudeDifference As Double
            Dim cosU2 As Double
            Dim cosU1 As Double
            Dim sigma As Double
            Dim lambda As Double
            Dim uSquared As Double
            Dim capA As Double
            Dim capB As Double
            Dim sinU1 As Double
            Dim sinU2 As Double
            Dim cosLambda As Double
            Dim sinLambda As Double
            Dim twoSigmaM As Double
            Dim deltaLambdaM As Double
            Dim lambdaChange As Double
            Dim cosSigma As Double
            Dim deltaSigma As Double
            ' The change in lambda settles near 1e-12 rad, not at zero; nearly antipodal points
            ' may not settle at all, so the loop stops after 100 passes.
            Dim iterations As Integer = 0

            ' u1 and u2 are reduced latitudes, atan((1 − f)·tanφ), on the auxiliary sphere where
            ' the iteration runs.
            Dim u1 As Double = Math.Atan((1.0 - f) * Math.Tan(r.lat))
            Dim u2 As Double = Math.Atan((1.0 - f) * Math.Tan(s.lat))
            sinU1 = Math.Sin(u1)
            sinU2 = Math.Sin(u2)

            cosU1 = Math.Cos(u1)
            cosU2 = Math.Cos(u2)

            ' lambda starts equal to the ellipsoidal longitude difference and is refined in the
            ' loop.
            longitudeDifference = s.lon - r.lon
            lambda = longitudeDifference
            cosLambda = Math.Cos(longitudeDifference)
            sinLambda = Math.Sin(longitudeDifference)

            Do
                cosSigma = sinU1 * sinU2 + cosU1 * cosU2 * cosLambda
                sigma = Math.Acos(Math.Min(cosSigma, 1.0))
                ' Coincident points have no arc, and sin(sigma) = 0 would divide zero by zero.
                If sigma = 0 Then Return 0
                ' Rounding can take the sine just past 1 on the equator, where asin gives NaN.
                alpha1 = Math.Asin(Math.Min(Math.Max(cosU1 * cosU2 * sinLambda / Math.Sin(sigma), -1.0), 1.0))
                ' The Acos keeps 2σm as an angle, whose cosine is taken again later. alpha1 is the
                ' geodesic's azimuth where it crosses the equator.
                twoSigmaM = Math.Acos(cosSigma - (2.0 * sinU1 * sinU2) / (Math.Cos(alpha1) * Math.Cos(alpha1)))
                deltaLambdaM = deltaLongitude(alpha1, sigma, twoSigmaM)
                lambdaChange = lambda - (longitudeDifference + deltaLambdaM)
                ' Each pass rebuilds lambda as the fixed longitude difference plus the
                ' deltaLongitude correction.
                lambda = longitudeDifference + deltaLambdaM
                cosLambda = Math.Cos(lambda)
                sinLambda = Math.Sin(lambda)
                iterations += 1
            Loop While Math.Abs(lambdaChange) > 1.0E-12 And iterations < 100

            ' After convergence, u² from the equator azimuth sets the series coefficients A and B.
            uSquared = mu2(alpha1)
            capA = bigA(uSquared)
            capB = bigB(uSquared)
            deltaSigma = capB * Math.Sin(sigma) * (Math.Cos(twoSigmaM) + capB * cosSigma * (-1 + 2 * (Math.Cos(twoSigmaM) * Math.Cos(twoSigmaM))) / 4.0)
            ' The arc correction Δσ adjusts σ for the ellipsoid. The length is b·A·(σ − Δσ), in
            ' the units of a and b.
            Return b * (capA * (sigma - deltaSigma))

        End Function


        ''/**
        ''* The Direction method of Spheroid, using geodetic longitudes and latitudes based on the Forward and Inverse
        ''* Solutions to Vincenty.
        ''* @param {Geographic} r Departure
        ''* @param {Geographic} s Destination
        ''* @constructor
        ''*/
        Function direction(ByVal r As Geographic, ByVal s As Geographic) As Double
            Dim alpha1 As Double
            Dim alpha2 As Double
            Dim longitudeDifference As Double
            Dim cosU2 As Double
            Dim cosU1 As Double
            Dim sigma As Double
            Dim lambda As Double
            Dim uSquared As Double
            Dim capA As Double
            Dim capB As Double
            Dim sinU1 As Double
            Dim sinU2 As Double
            Dim cosLambda As Double
            Dim sinLambda As Double
            Dim twoSigmaM As Double
            Dim deltaLambdaM As Double
            Dim lambdaChange As Double
            Dim cosSigma As Double
            Dim deltaSigma As Double
            Dim iterations As Integer = 0

            ' Runs the same iteration as distance, so coincident points likewise return 0.
            Dim u1 As Double = Math.Atan((1.0 - f) * Math.Tan(r.lat))
            Dim u2 As Double = Math.Atan((1.0 - f) * Math.Tan(s.lat))
            sinU1 = Math.Sin(u1)
            sinU2 = Math.Sin(u2)

            cosU1 = Math.Cos(u1)
            cosU2 = Math.Cos(u2)

            longitudeDifference = s.lon - r.lon
            lambda = longitudeDifference
            cosLambda = Math.Cos(longitudeDifference)
            sinLambda = Math.Sin(longitudeDifference)

            Do
                cosSigma = sinU1 * sinU2 + cosU1 * cosU2 * cosLambda
                sigma = Math.Acos(Math.Min(cosSigma, 1.0))
                ' Coincident points have no arc, and sin(sigma) = 0 would divide zero by zero.
                If sigma = 0 Then Return 0
                ' Rounding can take the sine just past 1 on the equator, where asin gives NaN.
                alpha1 = Math.Asin(Math.Min(Math.Max(cosU1 * cosU2 * sinLambda / Math.Sin(sigma), -1.0), 1.0))
                twoSigmaM = Math.Acos(cosSigma - (2.0 * sinU1 * sinU2) / (Math.Cos(alpha1) * Math.Cos(alpha1)))
                deltaLambdaM = deltaLongitude(alpha1, sigma, twoSigmaM)
                lambdaChange = lambda - (longitudeDifference + deltaLambdaM)
                lambda = longitudeDifference + deltaLambdaM
                cosLambda = Math.Cos(lambda)
                sinLambda = Math.Sin(lambda)
                iterations += 1
            Loop While Math.Abs(lambdaChange) > 1.0E-12 And iterations < 100

            uSquared = mu2(alpha1)
            capA = bigA(uSquared)
            capB = bigB(uSquared)

            deltaSigma = capB * Math.Sin(sigma) * _
                (Math.Cos(twoSigmaM) + capB * cosSigma * _
                (-1 + 2 * (Math.Cos(twoSigmaM) * Math.Cos(twoSigmaM))) / 4)

            Dim dist As Double = b * (capA * (sigma - deltaSigma))

            ' Azimuth at the departure point r, clockwise from north, computed from the converged
            ' lambda.
            alpha2 = Math.Atan2(cosU2 * sinLambda, cosU1 * sinU2 - sinU1 * cosU2 * cosLambda)

            ' Atan2 gives (−π, π]; adding 2π to negatives maps the result into [0, 2π), so due
            ' west returns 3π/2.
            If alpha2 < 0 Then
                alpha2 = alpha2 + Math.PI * 2
            End If

            Return alpha2
        End Function


        ''/**
        ''* The Project method of Spheroid, using geodetic longitudes and latitudes based on the Direct Solutions to Vincenty.
        ''* @param {Geographic} r Departure
        ''* @param {number} length Length
        ''* @param {number} angle Angle
        ''* @constructor
        ''*/
        Function project(ByVal r As Geographic, ByVal length As Double, ByVal angle As Double) As Geographic


            ' Direct problem: from r, a length in the units of b, and a starting azimuth in
            ' radians, finds the end point. theta is the reduced latitude of r.
            Dim theta As Double = Math.Atan((1.0 - f) * Math.Tan(r.lat))
            Dim cosTheta As Double = Math.Cos(theta)
            Dim sinTheta As Double = Math.Sin(theta)
            Dim cosAngle As Double = Math.Cos(angle)
            Dim sinAngle As Double = Math.Sin(angle)

            ' σ1, the arc on the auxiliary sphere from the equator crossing to r, from tan σ1 =
            ' tan U1/cos α1.
            Dim tSub1 As Double = Math.Atan(Math.Tan(theta) / cosAngle)

            ' sin α at the equator crossing; it is the same for every point of the geodesic.
            Dim sinAlpha As Double = cosTheta * sinAngle

            Dim alpha As Double = Math.Asin(sinAlpha)
            Dim uSquared As Double = mu2(alpha)
            Dim capA As Double = bigA(uSquared)
            Dim capB As Double = bigB(uSquared)
            ' First approximation of the arc σ: the distance divided by b·A.
            Dim y As Double = length / (b * capA)
            Dim z As Double = y

            Dim twoSigmaM As Double
            Dim deltaSigma As Double
            Dim deltaSigmaTrunc As Double
            Dim cosDeltaSigma As Double
            Dim sinDeltaSigma As Double
            Dim lambda As Double
            Dim x As Double
            Dim iterations As Integer = 0


            Do
                ' twoSigmaM = 2σ1 + σ places the arc's midpoint. Each pass recomputes Δσ and sets
                ' σ = y + Δσ.
                twoSigmaM = 2 * tSub1 + z
                deltaSigma = capB * Math.Sin(z) * (Math.Cos(twoSigmaM) + 0.25 * capB * Math.Cos(z) * _
                    (-1 + 2 * (Math.Cos(twoSigmaM) * Math.Cos(twoSigmaM))))
                deltaSigmaTrunc = z - (y + deltaSigma)
                z = y + deltaSigma
                iterations += 1

            Loop While Math.Abs(deltaSigmaTrunc) > 1.0E-12 And iterations < 100

            cosDeltaSigma = Math.Cos(z)
            sinDeltaSigma = Math.Sin(z)

            Dim newProjection As Geographic = New Geographic
            newProjection.lat = sinTheta * cosDeltaSigma + cosTheta * sinDeltaSigma * cosAngle

            x = Math.Sqrt((sinAlpha * sinAlpha) + ((sinTheta * sinDeltaSigma - cosTheta * _
                cosDeltaSigma * cosAngle) * (sinTheta * sinDeltaSigma - cosTheta * _
                cosDeltaSigma * cosAngle)))
            ' Dividing by (1 − f)·x converts the reduced latitude back to geodetic. For a zero
            ' length, σ = 0 and x = cos U1, so tan φ2 = tan U1/(1 − f), which is the starting
            ' latitude.
            newProjection.lat = Math.Atan2(newProjection.lat, (1.0 - f) * x)

            lambda = Math.Atan2(sinDeltaSigma * sinAngle, cosTheta * cosDeltaSigma - sinTheta * sinDeltaSigma * cosAngle)

            ' The longitude change on the auxiliary sphere minus the deltaLongitude correction
            ' gives the ellipsoidal change. The sum is not wrapped, so it can pass ±π.
            newProjection.lon = r.lon + lambda - deltaLongitude(alpha, z, twoSigmaM)


            Return newProjection
        End Function


        ''/**
        ''* Meridian Radius of Curvature
        ''* @param {number} latitude Latitude in radians
        ''* @constructor
        ''*/
        Function meridianRadiusOfCurvature(ByVal latitude As Double) As Double
            ' a(1 − e²)/(1 − e²sin²φ)^1.5, with latitude in radians. It equals a(1 − e²) at the
            ' equator and grows toward the poles.
            Dim w As Double = 1.0 - es * Math.Sin(latitude) * Math.Sin(latitude)
            Dim x As Double = Math.Pow(w, 1.5)

            Dim m As Double = (a * (1.0 - es)) / x
            Return m
        End Function


        ''/**
        ''* Prime Vertical Radius of Curvature
        ''* @param {number} latitude Latitude in radians
        ''* @constructor
        ''*/
        Function primeVerticalRadiusOfCurvature(ByVal latitude As Double) As Double
            ' Uses a and b instead of e²: a²/sqrt(a²cos²φ + b²sin²φ). It gives a at the equator
            ' and a²/b at a pole.
            Dim u As Double = a * a
            Dim v As Double = u * Math.Cos(latitude) * Math.Cos(latitude)
            Dim w As Double = b * b * Math.Sin(latitude) * Math.Sin(latitude)

            Dim x As Double = u / Math.Sqrt(v + w)

            Return x
        End Function

        ''/**
        ''* Longitude difference computation
        ''* @param {number} azimuth Azimuth in radians
        ''* @param {number} sigma Trigonometric sigma variable
        ''* @param {number} tsm Double equal to 2 geodetic latitudes
        ''* @constructor
        ''*/
        Function deltaLongitude(ByVal azimuth As Double, ByVal sigma As Double, ByVal tsm As Double) As Double
            ' Returns (1 − C)·f·sinα·[σ + C·sinσ·(cos2σm + C·cosσ(−1 + 2cos²2σm))], with C =
            ' (f/16)cos²α(4 + f(4 − 3cos²α)). For f = 0 it returns 0.
            Dim d As Double = Math.Cos(azimuth) * Math.Cos(azimuth)
            Dim c As Double = ((f / 16.0) * d) * (4.0 + f * (4 - 3.0 * d))
            Dim m As Double = Math.Cos(tsm)
            Dim ld As Double = (m + c * Math.Cos(sigma) * (-1 + 2 * m * m))
            ld = sigma + c * Math.Sin(sigma) * ld
            ld = (1.0 - c) * f * Math.Sin(azimuth) * ld
            Return ld
        End Function

        ''/**
        ''* Mu2 constant
        ''* @param {number} azimuth Azimuth in radians
        ''* @constructor
        ''*/
        Function mu2(ByVal azimuth As Double) As Double
            ' u² = cos²α·(a² − b²)/b², i.e. e′² scaled by cos²α.
            Dim b2 As Double = Math.Sqrt(a * a - b * b) / b
            Return (Math.Cos(azimuth) * Math.Cos(azimuth)) * b2 * b2
        End Function

        ''/**
        ''* BigA constant
        ''* @param {number} u2 u2
        ''* @constructor
        ''*/
        Function bigA(ByVal u2 As Double) As Double
            ' Nested form of 1 + u²/256·(64 + u²(−12 + 5u²)). u² = 0 gives A = 1, so the length
            ' reduces to b·σ.
            Return (1 + ((u2 / 256.0) * _
                (64 + u2 * _
                (-12 + 5 * u2))))
        End Function

        ''/**
        ''* BigB constant
        ''* @param {number} u2 u2
        ''* @constructor
        ''*/
        Function bigB(ByVal u2 As Double) As Double
            ' u² = 0 gives B = 0, and Δσ vanishes.
            Return ((u2 / 512.0) * _
                (128 + u2 * _
                (-64 + 37 * u2)))
        End Function

        ''/**
        ''* M value computation
        ''* 1 written in the program as t1
        ''* 2 is t2
        ''* 3 is t3
        ''* 4 is t4
        ''* 5 is t5
        ''* 6 is t6
        ''* @param {number} latitude Latitude in radians
        ''* @constructor
        ''*/
        Function M(ByVal latitude As Double) As Double
            ' Meridian arc length from the equator to a latitude in radians. At φ = 0 every term
            ' is 0.
            Return t1 * latitude - t2 * Math.Sin(2.0 * latitude) + _
            t3 * Math.Sin(4.0 * latitude) - t4 * Math.Sin(6.0 * latitude) + t5 * Math.Sin(8.0 * latitude) - t6 * Math.Sin(10.0 * latitude)
        End Function
    End Class
    ''' <summary>
    ''' Mutable x, y, z holder; Mercator.forward and inverse read and fill the same object the
    ''' caller passes in.
    ''' </summary>
    Public Class Planar
        Public x As Double
        Public y As Double
        Public z As Double = 0

        Sub New()
            x = 0
            y = 0
            z = 0
        End Sub

        Sub New(ByVal _x As Double, ByVal _y As Double)
            x = _x
            y = _y
            z = 0
        End Sub

        Shadows Function ToString() As String
            Return "5,5"
        End Function

    End Class
    ''' <summary>
    ''' Mutable latitude, longitude and height holder whose unit depends on the user.
    ''' Mercator.asPlanar and asGeographic use degrees, while Spheroid's distance, direction and
    ''' project use radians.
    ''' </summary>
    Public Class Geographic
        Public lat As Double
        Public lon As Double
        Public hgt As Double = 0

        Sub New()
            lat = 0
            lon = 0
            hgt = 0
        End Sub

        Sub New(ByVal _lat As Double, ByVal _lon As Double)
            lat = _lat
            lon = _lon
            hgt = 0
        End Sub

        Shadows Function ToString() As String
            Return "5,5"
        End Function
    End Class
End Class
