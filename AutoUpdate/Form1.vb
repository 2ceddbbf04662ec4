''' <summary>
''' Checks each file listed in the web service's tblFileUpdate against the copy beside the exe by
''' last-write time, downloads the ones that differ, then starts ValdeRix.exe and closes. Form1_Load
''' shows the form before updateMe runs, so the progress bar is visible while updateMe walks the
''' rows. Each name is resolved through ResolveLocalPath, and errors for individual files are
''' collected into one message.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Show()
        updateMe()

    End Sub


    Private Sub updateMe()
        Dim ws As New WSValdeRix.WSValdeRix

        Dim sqlStr As String = "Select FileName, CreationDate from tblFileUpdate"
        Dim ds As Data.DataSet
        ds = ws.Connect(sqlStr)
        Dim totalRows As Integer = ds.Tables(0).Rows.Count

        ' The maximum is the last row index so that Value = i stays in range. For example, 5 rows
        ' give 4, and no rows give 0.
        ProgressBar1.Maximum = Math.Max(totalRows - 1, 0)
        ProgressBar1.Value = 0

        Dim update As Boolean = False
        Dim failed As String = ""
        For i As Integer = 0 To totalRows - 1
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            ProgressBar1.Value = i

            Dim creationDateString As String = ds.Tables(0).Rows(i).Item("CreationDate").ToString
            Dim fileName As String = ds.Tables(0).Rows(i).Item("FileName").ToString

            Dim targetPath As String = ResolveLocalPath(fileName)
            ' Names that resolve outside the startup folder, or that fail to resolve, are skipped.
            If targetPath Is Nothing Then
                Continue For
            End If

            Dim lastWriteDate As String = ""
            Try
                ' A missing file leaves "", which never equals the stored date, so that file is
                ' downloaded.
                lastWriteDate = System.IO.File.GetLastWriteTime(targetPath).ToString
            Catch
            End Try
            Try
                If creationDateString <> lastWriteDate Then
                    update = True
                    Dim fileBytes As Byte() = ws.SendFile("D:\ValdeRix\" & fileName)
                    Try
                        System.IO.File.WriteAllBytes(targetPath, fileBytes)
                    Catch
                        ' A failed first write is treated as a missing folder: the folder is
                        ' created and the write is retried.
                        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(targetPath))
                    End Try
                    System.IO.File.WriteAllBytes(targetPath, fileBytes)
                    ' Stamping the server's date makes the next run's comparison match, so the
                    ' file is not downloaded again.
                    System.IO.File.SetLastWriteTime(targetPath, creationDateString)
                End If
            Catch ex As Exception
                failed &= vbCrLf & fileName & ": " & ex.Message
            End Try


        Next
        If failed <> "" Then
            MsgBox("These files could not be updated:" & failed, MsgBoxStyle.Critical, "Update failed")
        ElseIf update Then
            MsgBox("Update Complete")
        Else
            MsgBox("No update necessary")
        End If

        Process.Start(Replace(Application.StartupPath + "\" + "ValdeRix.exe", "\", "/"))
        Me.Close()
    End Sub

    Private Function ResolveLocalPath(ByVal fileName As String) As String
        Try
            Dim basePath As String = System.IO.Path.GetFullPath(Application.StartupPath)
            If Not basePath.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then
                basePath &= System.IO.Path.DirectorySeparatorChar
            End If
            Dim fullPath As String = System.IO.Path.GetFullPath(Application.StartupPath & "\" & fileName)
            ' The trailing separator stops a sibling folder such as "App2" from passing the check
            ' for "App".
            If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
                Return Nothing
            End If
            Return fullPath
        Catch
            Return Nothing
        End Try
    End Function
End Class
