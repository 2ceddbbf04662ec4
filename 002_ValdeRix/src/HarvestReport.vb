Partial Public Class HarvestReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox

    'This is the button that runs the report.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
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
End Class
