' Builds the inner rows of an HTML table of time-slot percentages for one day value. For each of
' the eight keys formed by appending ;1 to ;8 to that value, the matching SightCond oIDs are
' joined into one OR filter. Sightings rows under that filter are counted for a 6:00 AM to 6:00 PM
' window and for six two-hour slots inside it, and each slot count becomes a percentage of the
' window count. Where_clause8 is shared by all eight passes and is emptied before each one. Round,
' used for the percentages, comes from the System.Math import.
Imports System.Math
Partial Public Class Calender
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returns only tr elements, with no table wrapper or header row, so the caller must supply
    ''' those. dateinfo is the day part of the SightCond key and may contain single quotes, which
    ''' are doubled before use. Any cell whose key finds no SightCond oIDs stays empty.
    ''' </summary>
    Function htmlget(ByVal dateinfo As String) As String
        ' One variable per row and column. The letter prefix picks the row (ve, mm, lm, ea, ma,
        ' le), and the digit 1 to 8 matches the ;1 to ;8 key suffix, so ve3 is the first slot for
        ' key ;3. They start empty so that a skipped key yields an empty cell rather than a
        ' missing one.
        Dim ve1 As String = ""
        Dim ve2 As String = ""
        Dim ve3 As String = ""
        Dim ve4 As String = ""
        Dim ve5 As String = ""
        Dim ve6 As String = ""
        Dim ve7 As String = ""
        Dim ve8 As String = ""
        Dim mm1 As String = ""
        Dim mm2 As String = ""
        Dim mm3 As String = ""
        Dim mm4 As String = ""
        Dim mm5 As String = ""
        Dim mm6 As String = ""
        Dim mm7 As String = ""
        Dim mm8 As String = ""
        Dim lm1 As String = ""
        Dim lm2 As String = ""
        Dim lm3 As String = ""
        Dim lm4 As String = ""
        Dim lm5 As String = ""
        Dim lm6 As String = ""
        Dim lm7 As String = ""
        Dim lm8 As String = ""
        Dim ea1 As String = ""
        Dim ea2 As String = ""
        Dim ea3 As String = ""
        Dim ea4 As String = ""
        Dim ea5 As String = ""
        Dim ea6 As String = ""
        Dim ea7 As String = ""
        Dim ea8 As String = ""
        Dim ma1 As String = ""
        Dim ma2 As String = ""
        Dim ma3 As String = ""
        Dim ma4 As String = ""
        Dim ma5 As String = ""
        Dim ma6 As String = ""
        Dim ma7 As String = ""
        Dim ma8 As String = ""
        Dim le1 As String = ""
        Dim le2 As String = ""
        Dim le3 As String = ""
        Dim le4 As String = ""
        Dim le5 As String = ""
        Dim le6 As String = ""
        Dim le7 As String = ""
        Dim le8 As String = ""
        ' Reassigned by every SightCond lookup; the New list is replaced at once by the first
        ' ReadTablesql result.
        Dim tbl As New ArrayList
        ' Column list passed for both tables. Only column 0 (oID) is read from the SightCond
        ' result, and the Sightings results are only counted, never read.
        Dim Row() As String = {"oID", "Time"}
        ' Accumulates the parenthesised OR filter for one key. It must be emptied before each
        ' later key, or the filters would be appended to one another and produce a broken clause.
        Dim Where_clause8 As String = ""
        ' Doubling single quotes keeps a quote inside dateinfo from ending the SQL string literal;
        ' for example O'Day becomes O''Day. The oIDs read back from SightCond are inserted below
        ' without this step.
        Dim dateKey As String = Replace(dateinfo, "'", "''")


        ' Key ;1 matches a dateinfo column equal to the day value followed by ;1. A Nothing result
        ' skips the whole block and leaves column 1 empty.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";1'", "Date")
        If Not tbl Is Nothing Then
            ' Starts at 1 because entry 0 of each result is not treated as a data row; with N
            ' entries the loop visits N-1 oIDs.
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    ' The first oID opens the parenthesis and always appends a trailing or, even
                    ' when it is the only oID, because this branch is tested before the last-entry
                    ' branch.
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    ' The last oID closes the parenthesis. The trailing space lets the and of the
                    ' time filter be appended directly.
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    ' Middle oIDs. For example, with entries 1 to 3 holding a, b and c, the result
                    ' is (SightCond_oID = 'a' or SightCond_oID = 'b' or SightCond_oID = 'c') .
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            ' The filter lacks the closing ) only when there was exactly one oID, as in
            ' (SightCond_oID = 'a' or . Replacing its single or gives (SightCond_oID = 'a') . With
            ' no oIDs the string is empty and stays empty.
            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            ' Runs the Sightings queries only when at least one oID was found. Otherwise the six
            ' cells for this key keep their empty values.
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                ' Count for the whole 6:00 AM to 6:00 PM window on a fixed reference day; it is
                ' the denominator for all six slots of this key. The double space before the end
                ' time is part of the literal and is passed to the database as written.
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                ' First of six slots. Each later slot begins one minute after the previous one
                ' ends, so a row stamped exactly on a boundary such as 8:00 AM counts only in the
                ' earlier slot.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ' Both counts drop their first entry before dividing. For example, a window list
                ' of 41 entries and a slot list of 11 gives 10 / 40 * 100 = 25, and a ratio such
                ' as 7 / 30 * 100 = 23.333... is rounded to 23.33. The Double becomes a String by
                ' implicit conversion, which follows the current culture's number format.
                ve1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                ' tbl2 is reused for each slot. Only its count is needed, so the previous slot's
                ' list can be dropped.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                ' mm1 holds the 8:01 AM to 10:00 AM slot. The row prefixes follow the slot order,
                ' earliest first.
                mm1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                ' lm1 covers 10:01 AM to 12:00 PM against the same window denominator.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                ' ea1 covers 12:01 PM to 2:00 PM.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                ' ma1 covers 2:01 PM to 4:00 PM.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                ' The last slot ends at the window's 6:00 PM, so the six slots together span the
                ' same range as the total query.
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le1 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If

        End If

        ' Cleared so that key ;2 starts its own filter; tbl is overwritten by the next lookup.
        Where_clause8 = ""

        ' Key ;2 repeats the key ;1 steps exactly and fills the second column (ve2 to le2). A
        ' change to the filter building or the slot boundaries must be made in all eight blocks to
        ' keep the columns comparable.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";2'", "Date")
        If Not tbl Is Nothing Then


            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            ' Same single-oID repair as for key ;1.
            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            ' An empty SightCond result for this key leaves ve2 to le2 empty.
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le2 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If

        End If

        Where_clause8 = ""

        ' Key ;3 fills the third column with the same filter and slot queries.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";3'", "Date")
        If Not tbl Is Nothing Then

            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next
            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le3 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If

        End If

        ' Reset before key ;4 so its oIDs are not appended to those of key ;3.
        Where_clause8 = ""


        ' Key ;4 fills the fourth column.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";4'", "Date")
        If Not tbl Is Nothing Then
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le4 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If
        End If

        Where_clause8 = ""

        ' Key ;5 fills the fifth column.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";5'", "Date")
        If Not tbl Is Nothing Then
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le5 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If

        End If

        Where_clause8 = ""


        ' Key ;6 fills the sixth column.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";6'", "Date")
        If Not tbl Is Nothing Then
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le6 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If
        End If

        Where_clause8 = ""

        ' Key ;7 fills the seventh column.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";7'", "Date")
        If Not tbl Is Nothing Then
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next

            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                le7 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If
        End If

        Where_clause8 = ""

        ' Key ;8, the last pass, fills the eighth column. Where_clause8 is not cleared afterwards
        ' because nothing reads it again.
        tbl = ReadTablesql(Row, DataSet1.SightCond, "dateinfo = '" & dateKey & ";8'", "Date")
        If Not tbl Is Nothing Then
            For scount As Integer = 1 To tbl.Count - 1
                If scount = 1 Then
                    Where_clause8 &= "(SightCond_oID = '" & tbl(scount)(0) & "' or "
                ElseIf scount = tbl.Count - 1 Then
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "') "
                Else
                    Where_clause8 &= "SightCond_oID = '" & tbl(scount)(0) & "' or "
                End If
            Next


            ' With exactly one oID for key ;8, the same replacement closes the parenthesis.
            If Not Strings.Right(Where_clause8, 2) = ") " Then
                Where_clause8 = Replace(Where_clause8, " or ", ") ")
            End If
            If tbl.Count > 1 Then
                Dim tbl1 As New ArrayList
                tbl1 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  6:00 PM'", "Date")
                Dim tbl2 As New ArrayList
                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 6:00 AM' and Time <= '01/01/2006  8:00 AM'", "Date")
                ve8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 8:01 AM' and Time <= '01/01/2006  10:00 AM'", "Date")
                mm8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 10:01 AM' and Time <= '01/01/2006  12:00 PM'", "Date")
                lm8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 12:01 PM' and Time <= '01/01/2006  2:00 PM'", "Date")
                ea8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 2:01 PM' and Time <= '01/01/2006  4:00 PM'", "Date")
                ma8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)

                tbl2 = ReadTablesql(Row, DataSet1.Sightings, Where_clause8 & "and Time >= '01/01/2006 4:01 PM' and Time <= '01/01/2006  6:00 PM'", "Date")
                ' le8 is the last value computed. The return line reads all 48 values, including
                ' any left empty.
                le8 = Round((tbl2.Count - 1) / (tbl1.Count - 1) * 100, 2)
            End If
        End If


        ' Emits six rows in a fixed order (VE, MM, LM, EA, MA, LE). Each row is a label cell
        ' followed by eight value cells for keys ;1 to ;8, so every row has nine cells whatever
        ' the data. Values go in exactly as converted, so an empty key shows as an empty cell.
        Return "<tr><td>VE</td><td>" + ve1 + "</td><td>" + ve2 + "</td><td>" + ve3 + "</td><td>" + ve4 + "</td><td>" + ve5 + "</td><td>" + ve6 + "</td><td>" + ve7 + "</td><td>" + ve8 + _
            "</td></tr><tr><td>MM</td><td>" + mm1 + "</td><td>" + mm2 + "</td><td>" + mm3 + "</td><td>" + mm4 + "</td><td>" + mm5 + "</td><td>" + mm6 + "</td><td>" + mm7 + "</td><td>" + mm8 + _
            "</td></tr><tr><td>LM</td><td>" + lm1 + "</td><td>" + lm2 + "</td><td>" + lm3 + "</td><td>" + lm4 + "</td><td>" + lm5 + "</td><td>" + lm6 + "</td><td>" + lm7 + "</td><td>" + lm8 + _
            "</td></tr><tr><td>EA</td><td>" + ea1 + "</td><td>" + ea2 + "</td><td>" + ea3 + "</td><td>" + ea4 + "</td><td>" + ea5 + "</td><td>" + ea6 + "</td><td>" + ea7 + "</td><td>" + ea8 + _
            "</td></tr><tr><td>MA</td><td>" + ma1 + "</td><td>" + ma2 + "</td><td>" + ma3 + "</td><td>" + ma4 + "</td><td>" + ma5 + "</td><td>" + ma6 + "</td><td>" + ma7 + "</td><td>" + ma8 + _
            "</td></tr><tr><td>LE</td><td>" + le1 + "</td><td>" + le2 + "</td><td>" + le3 + "</td><td>" + le4 + "</td><td>" + le5 + "</td><td>" + le6 + "</td><td>" + le7 + "</td><td>" + le8 + _
            "</td></tr>"
    End Function

End Class
