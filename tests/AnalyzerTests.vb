Public Class AnalyzerTests
    ' Writes ValdeRix.xml where the program reads it, with harvest records of these (Age, LiveWeight)
    ' pairs; opens the analyzer (it reads them) and clicks Graph with its first choice, LiveWeight
    ' against Age. Gives the message box text shown (Nothing when none).
    Private Shared Function Graphed(ByVal form As AnimalAnalyzer, ByVal ParamArray ageAndWeight() As String) As String
        Dim data As New DataSet1
        data.Location.Rows.Add()
        For i As Integer = 0 To ageAndWeight.Length - 1 Step 2
            Dim row As DataRow = data.tblHarvestData.NewRow()
            row("Age") = ageAndWeight(i)
            row("LiveWeight") = ageAndWeight(i + 1)
            data.tblHarvestData.Rows.Add(row)
        Next
        Dim file As String = Path.Combine(Application.StartupPath, "ValdeRix.xml")
        data.WriteXml(file)
        Dim shown As String = Nothing
        Try
            form.Show()
            Assert.Equal("LiveWeight", form.Controls("ComboBox1").Text)
            Assert.Equal("Age", form.Controls("ComboBox2").Text)
            Using New Dialogs(Sub(f)
                                  shown = Dialogs.Message(f)
                                  f.Close()
                              End Sub)
                CType(form.Controls("Button1"), Button).PerformClick()
            End Using
            Return shown
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ' Label11, Label13 (X max, min), Label12, Label14 (Y max, min).
    Private Shared Function Ranges(ByVal form As Form) As String()
        Return {form.Controls("Label11").Text, form.Controls("Label13").Text, form.Controls("Label12").Text, form.Controls("Label14").Text}
    End Function

    <Fact>
    Public Sub GraphOfTheRecordsPlotsADotForEachAndTheLabelsShowTheRanges()
        Using form As New AnimalAnalyzer
            Assert.Null(Graphed(form, "1.5", "100", "4", "220", "2", "150", "3", ""))
            Dim dots As Control.ControlCollection = form.Controls("Graph1").Controls
            Assert.Equal(3, dots.Count)
            Assert.Equal({"4", "1.5", "220", "100"}, Ranges(form))
            Assert.Equal(New Drawing.Point(0, 200), dots(0).Location)
            Assert.Equal(New Drawing.Point(350, 0), dots(1).Location)
            ' A second Graph draws new dots and lets go of the old ones.
            Dim first As Control = dots(0)
            CType(form.Controls("Button1"), Button).PerformClick()
            Assert.Equal(3, dots.Count)
            Assert.True(first.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub RecordsAllOfOneAgeGiveTheMessageAndZeroLabels()
        Using form As New AnimalAnalyzer
            Assert.Equal("Not enough data to compile a correlation graph.", Graphed(form, "3", "120", "3", "180"))
            Assert.Equal({"0", "0", "0", "0"}, Ranges(form))
            Assert.Equal(0, form.Controls("Graph1").Controls.Count)
        End Using
    End Sub
End Class
