' Stand-in for the satellite library DJTSatLib, which this project does not hold: only the
' members Form1 calls. It simplifies: two-body Kepler orbits from the element sets (no drag,
' no perturbations), a spherical Earth, one observer site, and low-precision sun and moon.
Public Interface ISatellites
    ReadOnly Property VersionString As String
    WriteOnly Property KeplerPath As String
    ReadOnly Property SatNames As String
    ReadOnly Property SatCount As Integer
    Function DateTimeToJT(oaDate As Double) As Double
    Function IsVisible(satName As String, jt As Double, minElevation As Double, ByRef southbound As Boolean, ByRef azimuth As Double, ByRef elevation As Double, ByRef solarLong As Double, ByRef solarLat As Double, ByRef range As Double, ByRef rangeRate As Double, ByRef altitude As Double, ByRef moonToSatAngle As Double) As Boolean
    Sub SatState(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef xdot As Double, ByRef ydot As Double, ByRef zdot As Double)
End Interface

Public Class Satellites
    Implements ISatellites

    ' The observer: Greenwich, at sea level.
    Const SiteLatitude As Double = 51.4779, SiteLongitude As Double = -0.0015
    Const EarthRadius As Double = 6378.135, Mu As Double = 398600.4418, EarthRotation As Double = 0.00007292115
    Const Deg As Double = PI / 180

    Private ReadOnly names As New List(Of String)
    Private ReadOnly elements As New Dictionary(Of String, String())
    Private position(2), velocity(2) As Double

    Public ReadOnly Property VersionString As String Implements ISatellites.VersionString
        Get
            Return GetType(Satellites).Assembly.GetName().Version.ToString()
        End Get
    End Property

    Public WriteOnly Property KeplerPath As String Implements ISatellites.KeplerPath
        Set(value As String)
            names.Clear()
            elements.Clear()
            Dim files() As String = Directory.GetFiles(value)
            Array.Sort(files, StringComparer.Ordinal)
            For Each file As String In files
                Dim lines As String() = Array.FindAll(IO.File.ReadAllLines(file), Function(l) l.Trim <> "")
                For i As Integer = 0 To lines.Length - 3 Step 3
                    Dim name As String = lines(i).Trim
                    names.Add(name)
                    elements(name) = {lines(i + 1), lines(i + 2)}
                Next
            Next
        End Set
    End Property

    Public ReadOnly Property SatNames As String Implements ISatellites.SatNames
        Get
            Return String.Join(",", names.ConvertAll(Function(n) """" & n & """"))
        End Get
    End Property

    Public ReadOnly Property SatCount As Integer Implements ISatellites.SatCount
        Get
            Return names.Count
        End Get
    End Property

    Public Function DateTimeToJT(oaDate As Double) As Double Implements ISatellites.DateTimeToJT
        Return oaDate + 2415018.5
    End Function

    Public Function IsVisible(satName As String, jt As Double, minElevation As Double, ByRef southbound As Boolean, ByRef azimuth As Double, ByRef elevation As Double, ByRef solarLong As Double, ByRef solarLat As Double, ByRef range As Double, ByRef rangeRate As Double, ByRef altitude As Double, ByRef moonToSatAngle As Double) As Boolean Implements ISatellites.IsVisible
        If satName Is Nothing OrElse Not elements.ContainsKey(satName) Then Return False
        Dim line1 As String = elements(satName)(0), line2 As String = elements(satName)(1)

        ' Epoch: two-digit year and day of the year with its fraction.
        Dim year As Integer = CInt(line1.Substring(18, 2))
        year += If(year < 57, 2000, 1900)
        Dim epoch As Double = DateTimeToJT(New Date(year, 1, 1).ToOADate) + Val(line1.Substring(20, 12)) - 1
        Dim incl As Double = Val(line2.Substring(8, 8)) * Deg, raan As Double = Val(line2.Substring(17, 8)) * Deg
        Dim ecc As Double = Val("0." & line2.Substring(26, 7)), argp As Double = Val(line2.Substring(34, 8)) * Deg
        Dim n As Double = Val(line2.Substring(52, 11)) * 2 * PI / 86400
        Dim a As Double = (Mu / (n * n)) ^ (1 / 3)

        ' Kepler's equation by Newton's iteration.
        Dim m As Double = (Val(line2.Substring(43, 8)) * Deg + n * (jt - epoch) * 86400) Mod (2 * PI)
        Dim e As Double = m
        For i As Integer = 1 To 20
            e -= (e - ecc * Sin(e) - m) / (1 - ecc * Cos(e))
        Next
        Dim r As Double = a * (1 - ecc * Cos(e)), b As Double = Sqrt(1 - ecc * ecc), k As Double = Sqrt(Mu * a) / r
        Dim px As Double = a * (Cos(e) - ecc), py As Double = a * b * Sin(e)
        Dim vx As Double = -k * Sin(e), vy As Double = k * b * Cos(e)
        Dim p() As Double = {Cos(raan) * Cos(argp) - Sin(raan) * Sin(argp) * Cos(incl), Sin(raan) * Cos(argp) + Cos(raan) * Sin(argp) * Cos(incl), Sin(argp) * Sin(incl)}
        Dim q() As Double = {-Cos(raan) * Sin(argp) - Sin(raan) * Cos(argp) * Cos(incl), -Sin(raan) * Sin(argp) + Cos(raan) * Cos(argp) * Cos(incl), Cos(argp) * Sin(incl)}
        For i As Integer = 0 To 2
            position(i) = px * p(i) + py * q(i)
            velocity(i) = vx * p(i) + vy * q(i)
        Next
        altitude = r - EarthRadius
        ' The latitude falls when z/r does.
        southbound = velocity(2) * r * r < position(2) * Dot(position, velocity)

        ' The observer, turned with the Earth by Greenwich mean sidereal time.
        Dim d As Double = jt - 2451545
        Dim gmst As Double = (280.46061837 + 360.98564736629 * d) * Deg
        Dim lst As Double = gmst + SiteLongitude * Deg, lat As Double = SiteLatitude * Deg
        Dim site() As Double = {EarthRadius * Cos(lat) * Cos(lst), EarthRadius * Cos(lat) * Sin(lst), EarthRadius * Sin(lat)}
        Dim rho() As Double = {position(0) - site(0), position(1) - site(1), position(2) - site(2)}
        Dim rhoDot() As Double = {velocity(0) + EarthRotation * site(1), velocity(1) - EarthRotation * site(0), velocity(2)}
        range = Sqrt(Dot(rho, rho))
        rangeRate = Dot(rho, rhoDot) / range
        Dim south As Double = Sin(lat) * Cos(lst) * rho(0) + Sin(lat) * Sin(lst) * rho(1) - Cos(lat) * rho(2)
        Dim east As Double = -Sin(lst) * rho(0) + Cos(lst) * rho(1)
        elevation = Asin((Cos(lat) * Cos(lst) * rho(0) + Cos(lat) * Sin(lst) * rho(1) + Sin(lat) * rho(2)) / range) / Deg
        azimuth = (Atan2(east, -south) / Deg + 360) Mod 360

        ' Sun and moon from their low-precision ecliptic longitudes and latitudes.
        Dim obliquity As Double = (23.439 - 0.0000004 * d) * Deg
        Dim g As Double = (357.528 + 0.9856003 * d) * Deg
        Dim sun() As Double = Equatorial(1, (280.46 + 0.9856474 * d + 1.915 * Sin(g) + 0.02 * Sin(2 * g)) * Deg, 0, obliquity)
        solarLat = Asin(sun(2)) / Deg
        solarLong = ((Atan2(sun(1), sun(0)) - gmst) / Deg Mod 360 + 540) Mod 360 - 180
        Dim t As Double = d / 36525, anomaly As Double = (134.9 + 477198.85 * t) * Deg
        Dim moon() As Double = Equatorial(EarthRadius / Sin((0.9508 + 0.0518 * Cos(anomaly)) * Deg),
            (218.32 + 481267.881 * t + 6.29 * Sin(anomaly)) * Deg, 5.13 * Sin((93.3 + 483202.03 * t) * Deg) * Deg, obliquity)
        Dim toMoon() As Double = {moon(0) - site(0), moon(1) - site(1), moon(2) - site(2)}
        moonToSatAngle = Acos(Dot(toMoon, rho) / Sqrt(Dot(toMoon, toMoon)) / range) / Deg
        Return elevation >= minElevation
    End Function

    Public Sub SatState(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef xdot As Double, ByRef ydot As Double, ByRef zdot As Double) Implements ISatellites.SatState
        x = position(0) : y = position(1) : z = position(2)
        xdot = velocity(0) : ydot = velocity(1) : zdot = velocity(2)
    End Sub

    Private Shared Function Dot(u() As Double, v() As Double) As Double
        Return u(0) * v(0) + u(1) * v(1) + u(2) * v(2)
    End Function

    Private Shared Function Equatorial(distance As Double, longitude As Double, latitude As Double, obliquity As Double) As Double()
        Return {distance * Cos(latitude) * Cos(longitude),
            distance * (Cos(obliquity) * Cos(latitude) * Sin(longitude) - Sin(obliquity) * Sin(latitude)),
            distance * (Sin(obliquity) * Cos(latitude) * Sin(longitude) + Cos(obliquity) * Sin(latitude))}
    End Function
End Class
