Module modMain
    Private Const RENVINIA_LINK As String = "http://www.paint-downloads.example/downloads/index.htm"

    Public Sub Main()
        ' Visual styles must be enabled before the first form is created.
        Application.EnableVisualStyles()
        Application.DoEvents()
        Application.Run(New frmMain With {.Cal = New Calender})
    End Sub

    Public Sub OpenJWLsite()
        Process.Start("IExplore.exe", RENVINIA_LINK)
    End Sub
End Module
