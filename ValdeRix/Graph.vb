Option Explicit On

Public Class Graph

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' draws graphs using the array from the main form
    Public Sub drawgraph(ByVal values As ArrayList)
        ' clear what's there already; the dots of the last drawing are disposed
        While Me.Controls.Count > 0 : Me.Controls(0).Dispose() : End While
        Me.Controls.Clear()
        ' With no data, nothing is drawn and the labels keep their text.
        If values.Count <> 0 Then
            ' scale factors for shifting the values to fit into the graph
            Dim yscale As Double
            Dim xscale As Double
            Dim useyscale As Decimal
            Dim usexscale As Decimal
            ' index variable, max, min values
            Dim i As Integer = 0
            Dim max1 As Double = -10000
            Dim max2 As Double = -10000
            Dim min1 As Double = 10000
            Dim min2 As Double = 10000
            ' loops through the array to find the max and min values
            While i <> values(0).Count
                If values(0)(i) > max1 Then
                    max1 = values(0)(i)
                End If
                If values(0)(i) < min1 Then
                    min1 = values(0)(i)
                End If
                If values(1)(i) > max2 Then
                    max2 = values(1)(i)
                End If
                If values(1)(i) < min2 Then
                    min2 = values(1)(i)
                End If
                i += 1
            End While
            ' yscale holds the total range of y values in the form
            yscale = max1 - min1
            ' xscale holds the total range of x values in the form
            xscale = max2 - min2
            ' the form from the parent
            Dim form As New AnimalAnalyzer
            ' The parent must be an AnimalAnalyzer or this cast fails.
            form = CType(Me.Parent, AnimalAnalyzer)
            ' max and min values of the form
            form.Label11.Text = CStr(max2)
            form.Label13.Text = CStr(min2)
            form.Label12.Text = CStr(max1)
            form.Label14.Text = CStr(min1)
            ' This check must come before the scale divisions below, which would divide by
            ' zero on either range.
            If yscale = 0 Or xscale = 0 Then
                form.Label11.Text = CStr(0)
                form.Label13.Text = CStr(0)
                form.Label12.Text = CStr(0)
                form.Label14.Text = CStr(0)
                MsgBox("Not enough data to compile a correlation graph.")
                Exit Sub
            End If
            ' scale conversions
            useyscale = CDec(200 / yscale)
            usexscale = CDec(350 / xscale)
            ' distances for shifting the values to fit into the graph
            Dim ydist As Double = -min1
            Dim xdist As Double = -min2
            ' loop through the array
            i = 0
            While i <> values(0).Count
                ' declares the label variable and it's size
                Dim sdot As New Size
                Dim ldot As New Label
                ' label's color and size
                sdot.Height = 3
                sdot.Width = 3
                ldot.Size = sdot
                ldot.BackColor = Color.Red
                Dim p As New Point
                ' plots the points by creating and placing labels
                p.Y = (((values(0)(i) + ydist) * useyscale) - 200) * -1
                p.X = (values(1)(i) + xdist) * usexscale
                ldot.Location = p
                Me.Controls.Add(ldot)
                i += 1
            End While
        End If
    End Sub
End Class
