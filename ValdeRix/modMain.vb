Module modMain
    Private Const RENVINIA_LINK As String = "http://www.paint-downloads.example/downloads/index.htm"

    Public Sub Main()
        ' Visual styles must be enabled before the first form is created.
        Application.EnableVisualStyles()
        Application.DoEvents()
        Dim cal As New Calender
        ' Nothing is kept until a location exists, so the first start asks for one.
        cal.Reload_database()
        If cal.DataSet1.Location.Rows.Count = 0 Then
            LocationSetup.cal = cal
            LocationSetup.ShowDialog()
        End If
        Application.Run(New frmMain With {.Cal = cal})
    End Sub

    Public Sub OpenJWLsite()
        Process.Start("IExplore.exe", RENVINIA_LINK)
    End Sub
End Module
