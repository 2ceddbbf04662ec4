Imports System.Reflection
Imports System.Windows.Forms
Imports ValdeRix

Public Class AnalyzerTests
    ' An analyzer on screen holding harvest records of these (Age, LiveWeight) pairs.
    Private Shared Function AnalyzerWith(ByVal ParamArray ageAndWeight() As String) As AnimalAnalyzer
        Dim form As New AnimalAnalyzer
        form.Show()
        For i As Integer = 0 To ageAndWeight.Length - 1 Step 2
            Dim row As DataRow = form.DataSet1.tblHarvestData.NewRow()
            row("Age") = ageAndWeight(i)
            row("LiveWeight") = ageAndWeight(i + 1)
            form.DataSet1.tblHarvestData.Rows.Add(row)
        Next
        Return form
    End Function

    Private Shared Function Text(ByVal form As Form, ByVal name As String) As String
        Return form.Controls(name).Text
    End Function

    <Fact>
    Public Sub GraphOfTheRecordsPlotsADotForEachAndTheLabelsShowTheRanges()
        Using form As AnimalAnalyzer = AnalyzerWith("1.5", "100", "4", "220", "2", "150", "3", "")
            Assert.Equal("LiveWeight", Text(form, "ComboBox1"))
            Assert.Equal("Age", Text(form, "ComboBox2"))
            CType(form.Controls("Button1"), Button).PerformClick()
            Dim dots As Control.ControlCollection = form.Controls("Graph1").Controls
            Assert.Equal(3, dots.Count)
            Assert.Equal({"4", "1.5", "220", "100"}, {Text(form, "Label11"), Text(form, "Label13"), Text(form, "Label12"), Text(form, "Label14")})
            Assert.Equal(New Drawing.Point(350, 0), dots(1).Location)
            Assert.Equal(New Drawing.Point(0, 200), dots(0).Location)
        End Using
    End Sub

    <Fact>
    Public Sub RecordsAllOfOneValueGiveTheMessageAndZeroLabels()
        Using form As AnimalAnalyzer = AnalyzerWith("3", "120", "3", "180")
            Dim message As String = Nothing
            ' MsgBox waits in a dialog of its own: a timer ticking in the dialog's loop reads its text
            ' (Mono's message box keeps it in msgbox_text) and closes it.
            Dim closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each open As Form In New ArrayList(Application.OpenForms)
                                            If open IsNot form Then
                                                message = open.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(open)
                                                open.Close()
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            CType(form.Controls("Button1"), Button).PerformClick()
            closer.Stop()
            Assert.Equal("Not enough data to compile a correlation graph.", message)
            Assert.Equal({"0", "0", "0", "0"}, {Text(form, "Label11"), Text(form, "Label13"), Text(form, "Label12"), Text(form, "Label14")})
            Assert.Equal(0, form.Controls("Graph1").Controls.Count)
        End Using
    End Sub
End Class
