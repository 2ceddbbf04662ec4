' The club web service as both programs use it, against its stand-in (stubs/ClubServer).
Public Class ClubServiceTests

    ' AutoUpdate.exe runs from a folder of its own: same.txt and midnight.txt (stamped 00:00:00) carry
    ' the listed date and stay, new.txt is older and is fetched and stamped, ..\outside.txt would land
    ' outside and is skipped, gone.txt is not at the club and the closing message says it failed.
    <Fact>
    Public Sub AutoUpdateFetchesAndStampsOnlyTheChangedFiles()
        ' Start returns the club's data folder; the files AutoUpdate fetches sit under its
        ' D\ValdeRix folder, and outside.txt sits one level up, where ..\outside.txt points.
        Dim server As String = ClubStandIn.Start()
        Directory.CreateDirectory(Path.Combine(server, "D", "ValdeRix"))
        File.WriteAllText(Path.Combine(server, "D", "ValdeRix", "same.txt"), "server same")
        File.WriteAllText(Path.Combine(server, "D", "ValdeRix", "new.txt"), "server new")
        File.WriteAllText(Path.Combine(server, "D", "ValdeRix", "midnight.txt"), "server midnight")
        File.WriteAllText(Path.Combine(server, "D", "outside.txt"), "server outside")
        ' Connect with an empty first argument runs the SQL at the club; each row gives a file and
        ' the date it should carry, and new.txt comes last, after gone.txt, so that failure has
        ' already happened when new.txt is stamped.
        ValdeRix.functions.Connect("", "insert into tblFileUpdate (FileName, CreationDate) values ('same.txt', '2024-03-05 14:30:00')")
        ValdeRix.functions.Connect("", "insert into tblFileUpdate (FileName, CreationDate) values ('..\outside.txt', '2024-03-05 14:30:00')")
        ValdeRix.functions.Connect("", "insert into tblFileUpdate (FileName, CreationDate) values ('midnight.txt', '2025-03-02 00:00:00')")
        ValdeRix.functions.Connect("", "insert into tblFileUpdate (FileName, CreationDate) values ('gone.txt', '2024-03-06 09:15:00')")
        ValdeRix.functions.Connect("", "insert into tblFileUpdate (FileName, CreationDate) values ('new.txt', '2024-03-06 09:15:00')")

        ' Each run gets a fresh folder under the temp path, with app one level inside it, so a
        ' name escaping app through ..\ would land in root, which the last check looks at.
        Dim root As String = Path.Combine(Path.GetTempPath(), "au-" & Guid.NewGuid().ToString("N"))
        Dim app As String = Path.Combine(root, "app")
        Directory.CreateDirectory(app)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoUpdate.exe"), Path.Combine(app, "AutoUpdate.exe"))
        ' The config points AutoUpdate's service setting at ClubStandIn.Url, which Start has just
        ' filled; it would be Nothing before Start.
        File.WriteAllText(Path.Combine(app, "AutoUpdate.exe.config"),
            "<?xml version=""1.0""?><configuration><configSections><sectionGroup name=""applicationSettings"" type=""System.Configuration.ApplicationSettingsGroup, System""><section name=""AutoUpdate.My.MySettings"" type=""System.Configuration.ClientSettingsSection, System"" /></sectionGroup></configSections>" &
            "<applicationSettings><AutoUpdate.My.MySettings><setting name=""AutoUpdate_WSValdeRix_WSValdeRix"" serializeAs=""String""><value>" & ClubStandIn.Url & "</value></setting></AutoUpdate.My.MySettings></applicationSettings></configuration>")
        File.WriteAllText(Path.Combine(app, "same.txt"), "local same")
        ' same.txt already carries its listed date to the second, so its local text has to
        ' survive.
        File.SetLastWriteTime(Path.Combine(app, "same.txt"), New Date(2024, 3, 5, 14, 30, 0))
        File.WriteAllText(Path.Combine(app, "midnight.txt"), "local midnight")
        ' New Date(2025, 3, 2) is midnight, matching the 00:00:00 listing: a date with no time
        ' part.
        File.SetLastWriteTime(Path.Combine(app, "midnight.txt"), New Date(2025, 3, 2))
        File.WriteAllText(Path.Combine(app, "new.txt"), "local old")
        ' This stamp is older than the listing, so the file is fetched and then stamped 2024-03-06
        ' 09:15.
        File.SetLastWriteTime(Path.Combine(app, "new.txt"), New Date(2020, 1, 1, 8, 0, 0))

        ' UseShellExecute must be False for EnvironmentVariables to take effect; MONO_IOMAP=all
        ' lets Mono resolve the backslashed paths.
        Dim psi As New System.Diagnostics.ProcessStartInfo("mono", "AutoUpdate.exe")
        psi.WorkingDirectory = app
        psi.UseShellExecute = False
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(psi)
        Try
            ' The rows go in order, so once new.txt carries its date the pass is through.
            Dim until As Date = Now.AddSeconds(60)
            ' Polls every 200 ms for at most 60 s; if time runs out the loop just ends and the
            ' checks below report the outcome.
            While File.GetLastWriteTime(Path.Combine(app, "new.txt")) <> New Date(2024, 3, 6, 9, 15, 0) AndAlso Now < until
                System.Threading.Thread.Sleep(200)
            End While
            until = Now.AddSeconds(10)
            ' Titles lists the top windows of every process on the display, so it sees the message
            ' box AutoUpdate shows at the end.
            While Not XWindows.Titles().Contains("Update failed") AndAlso Now < until
                System.Threading.Thread.Sleep(200)
            End While
            Assert.Contains("Update failed", XWindows.Titles())
        Finally
            ' The process is killed in every case and waited for, so the files are free when they
            ' are read and the folder deleted.
            p.Kill()
            p.WaitForExit()
        End Try

        Assert.Equal("server new", File.ReadAllText(Path.Combine(app, "new.txt")))
        Assert.Equal(New Date(2024, 3, 6, 9, 15, 0), File.GetLastWriteTime(Path.Combine(app, "new.txt")))
        Assert.Equal("local same", File.ReadAllText(Path.Combine(app, "same.txt")))
        Assert.Equal("local midnight", File.ReadAllText(Path.Combine(app, "midnight.txt")))
        Assert.False(File.Exists(Path.Combine(root, "outside.txt")))
        Directory.Delete(root, True)
    End Sub

    ' Each name in addlist: the server's SubReports\<name> folder comes down into SubReports\<name>;
    ' the form does its work in Load and closes itself.
    <Fact>
    Public Sub BannerDownloadFetchesTheNamedReportFolder()
        Dim server As String = ClubStandIn.Start()
        ' The club side of a report named Whitetail, under C\FTP.ValdeRix\SubReports in the data
        ' folder.
        Dim folder As String = Path.Combine(server, "C", "FTP.ValdeRix", "SubReports", "Whitetail")
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(Path.Combine(folder, "banner.jpg"), New Byte() {9, 8, 7})
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "club notes")

        Dim f As New ValdeRix.BannerDownload
        f.addlist = New ArrayList From {"Whitetail"}
        ' ShowDialog blocks until the form closes, so the files are in place when it returns.
        f.ShowDialog()

        Dim local As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "SubReports", "Whitetail")
        Assert.Equal(New Byte() {9, 8, 7}, File.ReadAllBytes(Path.Combine(local, "banner.jpg")))
        Assert.Equal("club notes", File.ReadAllText(Path.Combine(local, "notes.txt")))
        Directory.Delete(Path.Combine(System.Windows.Forms.Application.StartupPath, "SubReports"), True)
    End Sub
End Class

' The titles of the top windows on the display, whichever process shows them.
Friend Module XWindows
    Private Declare Function XOpenDisplay Lib "libX11" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11" (ByVal display As IntPtr) As Integer

    Friend Function Titles() As List(Of String)
        ' A zero name makes XOpenDisplay use the DISPLAY environment variable.
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero), root, parent, children, name As IntPtr, count As Integer
        ' XQueryTree gives the root window's direct children, the top-level windows, as an array
        ' at children with count entries.
        XQueryTree(display, XDefaultRootWindow(display), root, parent, children, count)
        Dim names As New List(Of String)
        For i As Integer = 0 To count - 1
            ' Entries are read IntPtr.Size bytes apart; XFetchName returns zero for a window with
            ' no name, and such windows are left out.
            If XFetchName(display, Runtime.InteropServices.Marshal.ReadIntPtr(children, i * IntPtr.Size), name) <> 0 Then names.Add(Runtime.InteropServices.Marshal.PtrToStringAnsi(name))
        Next
        XCloseDisplay(display)
        Return names
    End Function
End Module

' The club stand-in, started once in this process on a free port with an empty data folder;
' ValdeRix's club setting points at it.
Friend Module ClubStandIn
    Private service As ClubServer.ClubService
    Friend Url As String

    Friend Function Start() As String
        ' The first call builds the service and later calls reuse it, so every test in the process
        ' shares one club and its tables.
        If service Is Nothing Then
            ' Binding port 0 lets the system pick a free port; the listener is then stopped so the
            ' service can take that port.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            service = New ClubServer.ClubService(Path.Combine(Path.GetTempPath(), "club-" & Guid.NewGuid().ToString("N"), "data"))
            service.Start(port)
            ' On unload, the data folder's parent, the club-<guid> folder, is deleted with
            ' everything in it.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Directory.Delete(Path.GetDirectoryName(service.DataFolder), True)
            Url = "http://127.0.0.1:" & port & "/WSValdeRix.asmx"
            ' ValdeRix reads its club address from this setting, so from here on its service calls
            ' reach this server.
            Global.ValdeRix.My.MySettings.Default("ValdeRix_wsvalderix_WSValdeRix") = Url
        End If
        Return service.DataFolder
    End Function
End Module
