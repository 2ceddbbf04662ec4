Public Class LocationSetup
    Public cal As Calender
End Class
