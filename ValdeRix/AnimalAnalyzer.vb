''' <summary>
''' The correlation graph of two measurements of the harvested animals (tblHarvestData): Y is
''' chosen in ComboBox1, X in ComboBox2; Graph1 plots them and writes the ranges in Label11-14.
''' </summary>
Public Class AnimalAnalyzer
    Friend DataSet1 As New DataSet1

    Private Sub AnimalAnalyzer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing or unreadable file leaves no harvest records to graph.
        Try
            DataSet1.ReadXml(Application.StartupPath & "\ValdeRix.xml")
        Catch ex As Exception
        End Try
        ComboBox1.SelectedIndex = 1
        ComboBox2.SelectedIndex = 0
    End Sub

    ' Hands the graph the two measurements of every record that has both.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim values As New ArrayList
        Dim yvalues As New ArrayList
        Dim xvalues As New ArrayList
        For Each row As DataRow In DataSet1.tblHarvestData.Rows
            If IsNumeric(row(ComboBox1.Text)) And IsNumeric(row(ComboBox2.Text)) Then
                yvalues.Add(CDbl(row(ComboBox1.Text)))
                xvalues.Add(CDbl(row(ComboBox2.Text)))
            End If
        Next
        ' drawgraph draws nothing from an empty list.
        If yvalues.Count > 0 Then
            values.Add(yvalues)
            values.Add(xvalues)
        End If
        Graph1.drawgraph(values)
    End Sub
End Class
