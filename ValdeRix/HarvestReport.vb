Partial Public Class HarvestReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox

    'This is the button that runs the report.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Ex defaults to False; once any check sets it True, the report is skipped.
        Dim Ex As Boolean
        'TextBox58 is "Date From"
        'TextBox57 is "Date To"

        'If the "date from" is not "all" run a date validator.
        If TextBox58.Text <> "All" Then
            Ex = DateValidatorBL(TextBox58)

        End If

        'If "date from" passed (or was left as "all"), run a date validator on "date to"
        If Ex = False Then
            If TextBox57.Text <> "All" Then
                Ex = DateValidatorBL(TextBox57)

            End If

        End If

        'If all fields are not left equal to "all", run a date comparison to see if "date to" is later than "date from"
        If Ex = False Then
            If TextBox58.Text <> "All" And TextBox57.Text <> "All" Then
                ' Implicit string-to-Date conversion; it relies on both texts having passed the
                ' validator above.
                Dim Date1 As Date = TextBox58.Text
                Dim Date2 As Date = TextBox57.Text
                ' Equal dates are a valid range; only a later "from" date blocks the report.
                If Date1 > Date2 Then
                    Ex = True
                    MsgBox("Invalid Date Range")
                End If
            End If
        End If

        'If the ex variable is flagged it skips running the report, otherwise it runs with the entered information.
        If Ex = True Then

        Else

            get_report()

        End If
    End Sub

    'True (the report is skipped) when the box does not hold a date; the message names the field.
    Private Function DateValidatorBL(ByVal box As TextBox) As Boolean
        If IsDate(box.Text) Then Return False
        MsgBox("Invalid Date in " & If(box Is TextBox58, "Date From", "Date To"))
        Return True
    End Function

    'Shows the harvest records kept in ValdeRix.xml whose Date falls in the range; "All" leaves that end open.
    Private Sub get_report()
        DataSet1.Clear()
        Try
            DataSet1.ReadXml(Application.StartupPath & "\ValdeRix.xml")
        Catch
        End Try
        Dim report As DataTable = DataSet1.tblHarvestData.Clone()
        report.Columns.Add("Location").SetOrdinal(0)
        For Each row As DataRow In DataSet1.tblHarvestData.Rows
            ' Dates are kept as yyyyMMdd text (or a date text) and are compared as dates.
            Dim day As Date
            Dim known As Boolean = Date.TryParseExact(row("Date") & "", "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, day) OrElse Date.TryParse(row("Date") & "", day)
            If (TextBox58.Text = "All" OrElse known AndAlso day.Date >= CDate(TextBox58.Text)) AndAlso (TextBox57.Text = "All" OrElse known AndAlso day.Date <= CDate(TextBox57.Text)) Then
                report.ImportRow(row)
                Dim location As DataRow = DataSet1.Location.Rows.Find(row("Location_oID"))
                If location IsNot Nothing Then report.Rows(report.Rows.Count - 1)("Location") = location("Name")
            End If
        Next
        DataGridView1.DataSource = report
    End Sub
End Class
