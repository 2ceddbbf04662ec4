Partial Public Module functions
    Public Function SunTimes(ByVal day As Date, ByVal Longitude As Double, ByVal Latitude As Double) As String
        Return "No sunrise,No sunset"
    End Function
End Module
