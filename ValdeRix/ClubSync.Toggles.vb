' Keeps calendar notes in the CalData.tbldata table and drives a set of on/off toggle buttons
' whose lime-green back colour marks "on". AddCalenderText adds, updates or deletes a note row
' depending on whether an ID is given and whether the text is blank. The checked items in
' CheckedListBox1 gate Button7, which in turn gates Button1 and Button5, while Button6 gates
' Button2 and Button4 the same way. PictureBox10 and WinMP share the play flag through soundclick
' and soundStateChange to start the sync sound and follow its play state.
Partial Public Class ClubSync
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Public WithEvents WinMP As AxWMPLib.AxWindowsMediaPlayer

    ''' <summary>
    ''' Shared by the PictureBox10 click and WinMP state-change handlers, so both see the same sound
    ''' state.
    ''' </summary>
    Private play As Boolean
    ''' <summary>
    ''' An empty oID means a new note, and a blank or whitespace-only note then adds nothing. For an
    ''' existing oID, a blank note deletes that row; otherwise the date and text are overwritten.
    ''' </summary>
    Public Sub AddCalenderText(ByVal oID As String, ByVal noteText As String, ByVal MyDate As Date)
        If oID = "" Then
            If Trim(noteText) <> "" Then
                Dim newrow As DataRow
                newrow = CalData.tbldata.NewRow()
                ' Column 1 holds the date as an eight-digit year-month-day string.
                newrow(1) = Format(MyDate, "yyyyMMdd")
                newrow(2) = noteText
                CalData.tbldata.Rows.Add(newrow)
            End If
        Else
            If Trim(noteText) = "" Then
                CalData.tbldata.Rows.Find(oID).Delete()
            Else
                ' CInt needs oID to be numeric, and the row must exist or indexing the lookup
                ' result fails.
                CalData.tbldata.FindByoID(CInt(oID))(1) = Format(MyDate, "yyyyMMdd")
                CalData.tbldata.FindByoID(CInt(oID))(2) = noteText
            End If

        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Button5.BackColor = Color.LimeGreen Then
            Button5.BackColor = Nothing
        Else
            Button5.BackColor = Color.LimeGreen
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Button4.BackColor = Color.LimeGreen Then
            Button4.BackColor = Nothing
        Else
            Button4.BackColor = Color.LimeGreen
        End If
    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        checklistbox()
    End Sub
    ''' <summary>
    ''' Only Button7 is re-enabled when an item is checked; Button1 and Button5 stay disabled until
    ''' Button7 is switched on.
    ''' </summary>
    Public Sub checklistbox()
        Dim Chosen As Boolean = False
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1 Step 1
            If CheckedListBox1.GetItemCheckState(i) = CheckState.Checked Then
                Chosen = True
                Exit For
            End If
        Next
        ' With nothing checked, the whole Button7 chain is switched off and greyed out so no stale
        ' green state remains.
        If Not Chosen Then
            Button7.Enabled = False
            Button1.Enabled = False
            Button5.Enabled = False
            Button7.BackColor = Nothing
            Button1.BackColor = Nothing
            Button5.BackColor = Nothing
        Else
            Button7.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turning Button7 off also clears and disables its dependents, Button1 and Button5.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If Button7.BackColor = Color.LimeGreen Then
            Button7.BackColor = Nothing
            Button1.BackColor = Nothing
            Button5.BackColor = Nothing
            Button1.Enabled = False
            Button5.Enabled = False
        Else
            Button7.BackColor = Color.LimeGreen
            Button1.Enabled = True
            Button5.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same gating as Button7, applied to Button2 and Button4.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If Button6.BackColor = Color.LimeGreen Then
            Button6.BackColor = Nothing
            Button2.BackColor = Nothing
            Button4.BackColor = Nothing
            Button2.Enabled = False
            Button4.Enabled = False
        Else
            Button6.BackColor = Color.LimeGreen
            Button2.Enabled = True
            Button4.Enabled = True
        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If Button8.BackColor = Color.LimeGreen Then
            Button8.BackColor = Nothing
        Else
            Button8.BackColor = Color.LimeGreen
        End If
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        ' Passes the shared play flag with the player and picture box so soundclick can act on the
        ' current state.
        soundclick(play, WinMP, PictureBox10, "\Audio\sync.mp3")
    End Sub

    Private Sub WinMP_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles WinMP.PlayStateChange
        soundStateChange(play, WinMP, PictureBox10)
    End Sub
End Class
