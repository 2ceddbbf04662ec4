Imports System.Data.SqlClient
Imports System.Windows.Forms


Partial Public Class Calender
Inherits System.Windows.Forms.UserControl

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Public Day() As System.Windows.Forms.Label
    Public Month As Date
    Public Note() As System.Windows.Forms.RichTextBox
    Public DayTime As Boolean

    Friend WithEvents DataSet1 As ValdeRix.DataSet1

#Region "Sunrise/Sunset Conversion"
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim n As Integer = 1
        Dim Defaultday As Date
        Dim isSelected As Boolean = False

        Do
            If Note(n).BackColor = Color.Yellow Then

                If DayTime = True Then
                    Defaultday = Month.AddDays(Strings.Left(Day(n).Text, InStr(Day(n).Text, vbCrLf)))
                Else
                    Defaultday = Month.AddDays(Day(n).Text)
                End If
                Defaultday = Defaultday.AddDays(Month.Day * -1)

                isSelected = True

            End If

            n = n + 1

        Loop Until n = 43
        n = 1

        If isSelected = False Then
            Do
                If Note(n).BackColor = Color.SteelBlue Then
                    If DayTime = True Then
                        Defaultday = Month.AddDays(Strings.Left(Day(n).Text, InStr(Day(n).Text, vbCrLf)))
                    Else
                        Defaultday = Month.AddDays(Day(n).Text)
                    End If
                    Defaultday = Defaultday.AddDays(Month.Day * -1)

                    isSelected = True

                End If

                n = n + 1

            Loop Until n = 43
        End If

        If isSelected = True Then
            Dim Longitude As Decimal
            Dim Latitude As Decimal
            Dim ArList As New ArrayList
            Dim s() As String = {"Longitude", "Latitude"}

            ArList = ValdeRix.functions.ReadTablesql(s, DataSet1.Location, "oID = '" & ComboBox1.SelectedValue & "'", "oID")

            If ArList IsNot Nothing Then
                If ArList.Count > 1 Then
                    Longitude = ArList(1)(0)
                    Latitude = ArList(1)(1)
                End If
            End If

            If Longitude <> 0 And Latitude <> 0 Then
                Dim SunRise_Set As String = ValdeRix.functions.SunTimes(Defaultday, Longitude, Latitude)
                Dim Times() As String = Split(SunRise_Set, ",")

                If Times(0) = "No sunrise" Then
                    MsgBox("Invalid Latitude and Longitude. ex. switch your latitude and longitude.")

                    LocationSetup.cal = Me
                    LocationSetup.ShowDialog()
                Else
                    MsgBox("Sunrise: " & Times(0) & " AM" & vbCrLf & "Sunset:  " & Times(1) & " PM")
                End If
            Else
                MsgBox("Please setup a longitude and latitude for your location.")

                LocationSetup.cal = Me
                LocationSetup.ShowDialog()
            End If
        Else
            MsgBox("Please choose a date that you want to see the sunrise/sunset.")
        End If
    End Sub
#End Region


End Class
