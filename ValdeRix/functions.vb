''' <summary>
''' Shared data helpers and the program's globals.
''' </summary>
Partial Public Module functions
    Public mappersRunning As Integer
    Public ValdeRixData As New DataSet1
    Public CalData As New CalSchema

    ''' <summary>
    ''' The rows of table that match filter (DataTable.Select syntax), in sort order. Entry 0
    ''' holds the field names; entries 1..n are the rows, each a list of the fields' values in the
    ''' order given. Nothing when the filter can't be read.
    ''' </summary>
    Public Function ReadTablesql(ByVal fields As IEnumerable, ByVal table As DataTable, ByVal filter As String, ByVal sort As String) As ArrayList
        Dim result As New ArrayList
        result.Add(fields)
        Try
            For Each row As DataRow In table.Select(filter, sort)
                Dim values As New ArrayList
                For Each field As String In fields
                    values.Add(row(field))
                Next
                result.Add(values)
            Next
        Catch ex As Exception
            Return Nothing
        End Try
        Return result
    End Function

    ''' <summary>Doubles the single quotes of a value placed in a quoted SQL literal.</summary>
    Public Function Rep(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>The local oID of the location of that name; 0 when none has it.</summary>
    Public Function GetLocation_oID(ByVal name As String, ByVal location As DataTable) As Integer
        Dim rows() As DataRow = location.Select("Name = '" & Rep(name) & "'")
        If rows.Length = 0 Then Return 0
        Return rows(0)("oID")
    End Function

    ''' <summary>The club's id of a local location (0 when it is not synced yet).</summary>
    Public Function GetLocationSyncoID(ByVal location_oID As Integer) As Integer
        Dim row As DataRow = ValdeRixData.Location.FindByoID(location_oID)
        If row Is Nothing Then Return 0
        Return row("SyncoID")
    End Function

    ''' <summary>Puts a form where it was last closed, as kept under its name.</summary>
    Public Sub ResizeForm(ByVal form As Form, ByVal name As String, ByVal formLocation As DataTable)
        Dim rows() As DataRow = formLocation.Select("FormName = '" & Rep(name) & "'")
        If rows.Length = 0 Then Exit Sub
        form.StartPosition = FormStartPosition.Manual
        form.Bounds = New Rectangle(rows(0)("X"), rows(0)("Y"), rows(0)("Width"), rows(0)("Height"))
    End Sub

    ''' <summary>Keeps a form's place and size under its name and writes ValdeRix.xml.</summary>
    Public Sub SaveFormSize(ByVal data As DataSet1, ByVal formLocation As DataTable, ByVal name As String, ByVal form As Form)
        If form.WindowState <> FormWindowState.Normal Then Exit Sub
        Dim rows() As DataRow = formLocation.Select("FormName = '" & Rep(name) & "'")
        Dim row As DataRow = If(rows.Length = 0, formLocation.NewRow, rows(0))
        row("FormName") = name
        row("X") = form.Left
        row("Y") = form.Top
        row("Width") = form.Width
        row("Height") = form.Height
        If rows.Length = 0 Then formLocation.Rows.Add(row)
        If data.Location.Rows.Count > 0 Then data.WriteXml(Application.StartupPath & "\ValdeRix.xml")
    End Sub

    ''' <summary>
    ''' The speaker button: starts the audio file (a path under the startup folder), or stops it
    ''' when it plays; the speaker shows sunken while it plays.
    ''' </summary>
    Public Sub soundclick(ByRef play As Boolean, ByVal player As AxWMPLib.AxWindowsMediaPlayer, ByVal picture As PictureBox, ByVal file As String)
        If play Then
            play = False
            player.Ctlcontrols.stop()
        Else
            play = True
            player.URL = Application.StartupPath & file
            player.Ctlcontrols.play()
        End If
        picture.BorderStyle = If(play, BorderStyle.Fixed3D, BorderStyle.None)
    End Sub

    ''' <summary>Puts the flag and the speaker back when the player stops or reaches the end.</summary>
    Public Sub soundStateChange(ByRef play As Boolean, ByVal player As AxWMPLib.AxWindowsMediaPlayer, ByVal picture As PictureBox)
        ' 1 is Stopped, 8 MediaEnded.
        If player.playState = 1 Or player.playState = 8 Then
            play = False
            picture.BorderStyle = BorderStyle.None
        End If
    End Sub
End Module
