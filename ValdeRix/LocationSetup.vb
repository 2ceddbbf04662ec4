''' <summary>
''' Edits the location chosen in cal's ComboBox1 (or makes the first one when there is none) and
''' saves ValdeRix.xml.
''' </summary>
Public Class LocationSetup
    Public cal As Calender
    ''' <summary>
    ''' Columns and Boxes() pair up by index. The first five are saved as text and the last two as
    ''' numbers.
    ''' </summary>
    Private ReadOnly Columns() As String = {"Name", "City", "State", "Zip", "County", "Longitude", "Latitude"}

    Private Function Boxes() As TextBox()
        Return New TextBox() {txtName, txtCity, txtState, txtZip, txtCounty, txtLongitude, txtLatitude}
    End Function

    Private Function Place() As DataRow
        ' Val of an empty selection is 0, which the seed-1 key does not hand out, so Place then
        ' gives Nothing.
        Return cal.DataSet1.Location.FindByoID(Val(cal.ComboBox1.SelectedValue & ""))
    End Function

    Private Sub LocationSetup_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        Dim row As DataRow = Place()
        For i As Integer = 0 To 6
            ' Appending "" turns a DBNull column into empty text.
            Boxes()(i).Text = If(row Is Nothing, "", row(Columns(i)) & "")
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim row As DataRow = Place()
        If row Is Nothing Then row = cal.DataSet1.Location.NewRow
        For i As Integer = 0 To 4
            row(Columns(i)) = Boxes()(i).Text
        Next
        ' Val reads leading digits and gives 0 for text that starts with none; for example "12.5x"
        ' gives 12.5 and "x" gives 0.
        row("Longitude") = Val(txtLongitude.Text)
        row("Latitude") = Val(txtLatitude.Text)
        row("LastAccessed") = CStr(Now)
        ' A row from NewRow stays Detached until it is added. Adding it assigns its oID, which
        ' ComboBox1 then selects.
        If row.RowState = DataRowState.Detached Then
            cal.DataSet1.Location.Rows.Add(row)
            cal.ComboBox1.SelectedValue = row("oID")
        End If
        cal.DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
        DialogResult = DialogResult.OK
    End Sub
End Class
