Partial Public Class Calender
    Inherits System.Windows.Forms.UserControl

    Public Sub Reload_database()
    End Sub

    Public Sub Reload_Cal(ByVal Wildlife As Boolean, ByVal HideDays As Boolean, ByVal SunTimes As Boolean)
    End Sub

    Public Function PappyFormula(ByVal aday As Date, ByVal n As Integer, ByVal walk As Boolean, ByVal draw As Boolean) As String
        Return ""
    End Function
End Class
