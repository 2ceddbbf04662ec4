' A user control that recomputes a per-day value for the stored sighting conditions and builds an
' HTML summary. fixdata finds the first and last SightCond dates and walks every day between them.
' For each day it stores the PappyFormula result in column 25 of that day's rows, then saves the
' whole dataset to XML beside the executable. Button2 joins four HTML tables, filled by htmlget,
' into Note18.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Public Class Calender
    Inherits System.Windows.Forms.UserControl

    Public firstchange_in_mounth As String
    Public numberdayon As Integer
    Public pastquarter As String
    Public myflg As Boolean
    Public firstchangedt As Date
    Public Shared ixbeza_on As Boolean
    Public Sub fixdata()
        Dim daylight As Boolean = False
        Dim s As String

        Dim i As Integer
        Dim aday, eday As Date
        Dim st As String
        Dim frst() As String
        Dim ids() As Object
        Dim mys As ArrayList
        aday = "1/1/1900"
        eday = "1/1/1900"
        st = ""
        mys = New ArrayList

        frst = {"Date"}
        mys = functions.ReadTablesql(frst, DataSet1.SightCond, "oID > '-1'", "Date")
        If Not mys Is Nothing Then
            If mys.Count > 1 Then
                ' Stored dates are yyyyMMdd strings, rearranged here into MM/dd/yyyy text before
                ' the implicit Date conversion. Index 1 is the first row because the loops below
                ' also skip index 0.
                aday = Strings.Left(Strings.Right(mys(1)(0), 4), 2) & "/" & Strings.Right(mys(1)(0), 2) & "/" & Strings.Left(mys(1)(0), 4)
                eday = Strings.Left(Strings.Right(mys(mys.Count - 1)(0), 4), 2) & "/" & Strings.Right(mys(mys.Count - 1)(0), 2) & "/" & Strings.Left(mys(mys.Count - 1)(0), 4)
            End If

        End If

        ' These public fields are reset on every run.
        firstchange_in_mounth = ""
        numberdayon = 0
        pastquarter = ""
        myflg = False
        firstchangedt = New Date

        s = ""
        ids = {"oID"}
        i = 0
        ' The range is inclusive. With fewer than two rows, both ends stay at 1/1/1900, so the
        ' loop runs exactly once.
        While aday <= eday
            s = PappyFormula(aday, 0, True, False)
            ' The filter string matches the yyyyMMdd storage format.
            mys = functions.ReadTablesql(ids, DataSet1.SightCond, "date = '" & Format(aday, "yyyyMMdd") & "'", "oID")
            If Not mys Is Nothing Then
                For j As Integer = 1 To mys.Count - 1
                    DataSet1.SightCond.FindByoID(mys(j)(0)).Item(25) = s
                    ' i counts rows updated, not distinct days.
                    i += 1
                Next
            End If
            ' associate daylight saving time
            If daylight And aday.IsDaylightSavingTime Then
                Dim k As Object
                Dim write As Date
                Dim lengS As Integer
                Dim cols() As Object
                cols = {"oID", "Time"}
                k = functions.ReadTablesql(cols, DataSet1.Sightings, "date = '" & Format(aday, "yyyyMMdd") & "'", "oID")
                If Not mys Is Nothing Then
                    lengS = k.count - 1
                    For j As Integer = 1 To lengS
                        Try
                            write = k(j)(1)
                            write = write.AddHours(-1)
                            DataSet1.Sightings.FindByoID(k(j)(0)).Item("Time") = write
                        Catch

                        End Try
                    Next
                End If
            End If
            aday = aday.AddDays(1)
        End While
        ' The XML is written only when Location has rows.
        If DataSet1.Location.Rows.Count > 0 Then DataSet1.WriteXml(Application.StartupPath & "\ValdeRix.xml")
        If ixbeza_on Then MsgBox("Done Fixing data. You have " & i & " days in your database.")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i, ii As Integer
        Dim ss As String
        i = 1
        ii = 1
        ss = ""
        ' i runs from 1 to 4, giving four tables. Each table has a title row showing its number
        ' and a header row for columns 1 to 8.
        While Not i = 5
            ii = 1
            ss &= "<table border='0' cellpadding='0' cellspacing='0' style='width: 100%'><tr><td colspan='9' align='center'>" & i & "</td></tr><tr><td></td><td>1</td><td>2</td><td>3</td><td>4</td><td>5</td><td>6</td><td>7</td><td>8</td></tr>"
            ss = ss & htmlget(i)
            ss = ss & "</table>"
            i += 1
        End While
        Note18.Text = ss
        MsgBox("done.")
    End Sub
End Class
