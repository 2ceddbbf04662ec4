Partial Public Module functions
    ''' <summary>
    ''' Sunrise and sunset of that day at a place (longitude east-positive, latitude north-positive,
    ''' in degrees) as "h:mm,h:mm" in this machine's local time; "No sunrise,No sunset" when the sun
    ''' stays below or above the horizon all day or the coordinates are impossible. The sun's
    ''' declination and the equation of time come from the day of the year; the sun counts as risen
    ''' when its centre is 0.833 degrees below the horizon (refraction and its radius).
    ''' </summary>
    Public Function SunTimes(ByVal day As Date, ByVal Longitude As Double, ByVal Latitude As Double) As String
        If Math.Abs(Latitude) > 90 Or Math.Abs(Longitude) > 180 Then Return "No sunrise,No sunset"
        Dim g As Double = 2 * Math.PI / 365 * (day.DayOfYear - 0.5)
        Dim eqtime As Double = 229.18 * (0.000075 + 0.001868 * Math.Cos(g) - 0.032077 * Math.Sin(g) - 0.014615 * Math.Cos(2 * g) - 0.040849 * Math.Sin(2 * g))
        Dim decl As Double = 0.006918 - 0.399912 * Math.Cos(g) + 0.070257 * Math.Sin(g) - 0.006758 * Math.Cos(2 * g) + 0.000907 * Math.Sin(2 * g) - 0.002697 * Math.Cos(3 * g) + 0.00148 * Math.Sin(3 * g)
        Dim lat As Double = Latitude * Math.PI / 180
        Dim c As Double = Math.Cos(90.833 * Math.PI / 180) / (Math.Cos(lat) * Math.Cos(decl)) - Math.Tan(lat) * Math.Tan(decl)
        If c < -1 Or c > 1 Then Return "No sunrise,No sunset"
        Dim ha As Double = Math.Acos(c) * 180 / Math.PI
        ' Minutes after midnight UTC of that date.
        Dim rise As Date = New Date(day.Year, day.Month, day.Day, 0, 0, 0, DateTimeKind.Utc).AddMinutes(720 - 4 * (Longitude + ha) - eqtime)
        Dim sets As Date = New Date(day.Year, day.Month, day.Day, 0, 0, 0, DateTimeKind.Utc).AddMinutes(720 - 4 * (Longitude - ha) - eqtime)
        Return Format(rise.ToLocalTime, "h:mm") & "," & Format(sets.ToLocalTime, "h:mm")
    End Function
End Module
