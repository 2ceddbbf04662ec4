<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Calender
    Inherits System.Windows.Forms.UserControl

    Private Sub InitializeComponent()
        Me.DataSet1 = New ValdeRix.DataSet1
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        ReDim Panel(42), Day(42), Note(42), PictureBox(42)
        For n As Integer = 1 To 42
            Panel(n) = New System.Windows.Forms.Panel
            Day(n) = New System.Windows.Forms.Label
            Note(n) = New System.Windows.Forms.RichTextBox
            PictureBox(n) = New System.Windows.Forms.PictureBox
        Next
    End Sub

    Friend WithEvents Note30 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day30 As System.Windows.Forms.Label
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Note29 As System.Windows.Forms.RichTextBox
    Friend WithEvents day29 As System.Windows.Forms.Label
    Friend WithEvents Panel28 As System.Windows.Forms.Panel
    Friend WithEvents Note28 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day28 As System.Windows.Forms.Label
    Friend WithEvents Panel27 As System.Windows.Forms.Panel
    Friend WithEvents Note27 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day27 As System.Windows.Forms.Label
    Friend WithEvents Panel26 As System.Windows.Forms.Panel
    Friend WithEvents Note26 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day26 As System.Windows.Forms.Label
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents Note25 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day25 As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Note24 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day24 As System.Windows.Forms.Label
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents Note23 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day23 As System.Windows.Forms.Label
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Note22 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day22 As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Note21 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day21 As System.Windows.Forms.Label
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents Note20 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day20 As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Note19 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day19 As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Note18 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day18 As System.Windows.Forms.Label
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents Note17 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day17 As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Note16 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day16 As System.Windows.Forms.Label
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Note15 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day15 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Note14 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day14 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Note13 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day13 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Note12 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day12 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Note11 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day11 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Note10 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day10 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Note9 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day9 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Note8 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day8 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Note7 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day7 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Note6 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Note5 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Note4 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day4 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Note3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Note2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Day2 As System.Windows.Forms.Label
End Class
