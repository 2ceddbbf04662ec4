' Downloads each named folder's files from the WSValdeRix web service into local folders under the
' application's SubReports directory, then closes the form. The form hides itself at load and does
' all its work inside the Load handler. addlist must be set before the form loads. Each entry
' names both the local folder and the server folder that SendDir is asked for.
Imports System.IO

Public Class BannerDownload
    Public addlist As ArrayList
    Public data As DataSet1

    Private Sub BannerDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.Hide()
        Dim i_count As Integer = 0
        ' An empty addlist skips the loop, so the form closes at once without calling the service.
        Do Until i_count = addlist.Count
            Dim bTest = System.IO.Directory.Exists(Application.StartupPath & "\SubReports\" & addlist(i_count))
            If Not bTest Then
                IO.Directory.CreateDirectory((Application.StartupPath & "\SubReports\" & addlist(i_count)))
            End If

            Dim wstxt As WSValdeRix.WSValdeRix
            wstxt = New WSValdeRix.WSValdeRix()
            Dim pic1() As Object
            pic1 = wstxt.SendDir("C:\FTP.ValdeRix\SubReports\" & addlist(i_count))
            Dim i_countimg As Integer
            ' pic1(0) holds the file contents and pic1(1) the matching file names, both read with
            ' the same index.
            For i_countimg = 0 To pic1(0).Length - 1
                Try
                    ' The trailing separator makes the prefix test match whole folders: "A\"
                    ' rejects "A2\x".
                    Dim dirPath As String = IO.Path.GetFullPath(Application.StartupPath & "\SubReports\" & addlist(i_count)).TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
                    Dim filePath As String = IO.Path.GetFullPath(dirPath & pic1(1)(i_countimg))
                    ' A name that resolves outside the folder, such as "..\x", is skipped without
                    ' any message.
                    If filePath.StartsWith(dirPath, StringComparison.OrdinalIgnoreCase) Then
                        IO.File.WriteAllBytes(filePath, pic1(0)(i_countimg))
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
            i_count += 1
        Loop
        Me.Close()
    End Sub

End Class
