' Loads a map's text labels and 16-pixel icon labels from the ValdeRix data tables onto
' picWorkspace, removes them again, and writes them back when the map is saved. mnuSave_Click
' writes one Maps row plus one MapLabels row per enabled label, then hands each of 17 picture
' lists to save_pict under a fixed name. load_labels and load_pics read those rows back into the
' shared blah list and the Pict lists. mnuClose_Click can trigger a save first, then calls
' delete_all_labels_and_pics so the lists are emptied before the canvas closes. The colour string
' written at save time is the format load_labels parses.
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries MapPictures for rows of map oID whose Pict_Name equals Name, and turns each row into
    ''' a 16 by 16 transparent label that shows img, is named Name plus a zero-based index, and is
    ''' tagged with the row's Tag. Index 0 of the returned list is skipped, so Count &gt; 1 means at
    ''' least one row. With Count 4 the loop exits with i = 4, giving labels Name0 to Name2 and
    ''' PublicInteger = 3. arry(i - 1) addresses the new label only when arry starts empty, as
    ''' delete_pics leaves it.
    ''' </summary>
    Sub load_pics(ByRef oID As Integer, ByRef PublicInteger As Integer, ByVal Name As String, ByRef arry As ArrayList, ByVal img As Image)
        Dim i As Integer
        Dim NewPOINT As Point
        Dim blah As Label
        Dim sizing As Size
        Dim aList As ArrayList = New ArrayList
        Dim fields() As String = New String() {"Name", "Tag", "locX", "locY"}

        aList = Functions.ReadTablesql(fields, ValdeRix.MapPictures, "Maps_oID = '" + CStr(oID) + "' and Pict_Name = '" + Name + "'", "Name")
        If Not aList Is Nothing Then
            If aList.Count > 1 Then
                For i = 1 To aList.Count - 1
                    blah = New Label
                    NewPOINT = New Point
                    sizing = New Size
                    ' create width and height in the dimensions object
                    sizing.Width = 16
                    sizing.Height = 16
                    blah.Name = Name + CStr(i - 1)
                    blah.Text = ""
                    blah.BackColor = Color.Transparent
                    blah.Size = sizing
                    blah.Image = img
                    blah.ImageAlign = ContentAlignment.MiddleCenter
                    ' Items 2 and 3 are locX and locY, following the order in fields.
                    NewPOINT.X = aList(i).item(2)
                    NewPOINT.Y = aList(i).item(3)
                    blah.Location = NewPOINT
                    NewPOINT.X = NewPOINT.X + hsbPanRight.Value
                    NewPOINT.Y = NewPOINT.Y + vsbPanDown.Value
                    blah.Tag = aList(i).item(1)
                    blah.Focus()
                    AddHandler blah.MouseDown, AddressOf pict_click
                    AddHandler blah.MouseMove, AddressOf pict_Move
                    AddHandler blah.MouseUp, AddressOf Pict_MouseUp
                    AddHandler blah.KeyDown, AddressOf Pict_Keydown
                    arry.Add(blah)
                    ' Adding the label to the form and then setting Parent leaves it in
                    ' picWorkspace.Controls, which is where the delete routines remove it from.
                    Me.Controls.Add(arry(i - 1))
                    arry(i - 1).parent = Me.picWorkspace
                Next
                PublicInteger = i - 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the map's text labels from MapLabels into the shared blah list, names them lab0,
    ''' lab1 and so on, and leaves L at the number of rows read. Item indexes follow fields: 1 and 2
    ''' are the position, 3 the text, 4 the tag, 5 the size, 6 the font name, 7 the colour string,
    ''' and 8 to 10 the italic, bold and underline flags. As in load_pics, blah(i - 1) relies on
    ''' blah being empty on entry.
    ''' </summary>
    Sub load_labels(ByRef oID As Integer)
        Dim i As Integer
        Dim aList As ArrayList = New ArrayList
        Dim NewPOINT As Point
        Dim newlabel As Label
        Dim alpha As Integer
        Dim blue As Integer
        Dim green As Integer
        Dim red As Integer
        Dim FontString As String
        Dim fields() As String = New String() {"Name", "locX", "locY", "Text", "Tag", "Font_Size", "Font_Name", "Font_Color", "Font_Italic", "Font_Bold", "Font_Underline"}

        aList = Functions.ReadTablesql(fields, ValdeRix.MapLabels, "Maps_oID = '" + CStr(oID) + "'", "Name")
        'Check for empty array list
        If Not aList Is Nothing Then
            'check array for more than one row
            If aList.Count > 1 Then
                For i = 1 To aList.Count - 1
                    'when loading table to screen, must create new point object to hold X and Y coords
                    NewPOINT = New Point
                    NewPOINT.X = aList(i).ITEM(1)
                    NewPOINT.Y = aList(i).ITEM(2)
                    newlabel = New Label
                    newlabel.Location = NewPOINT
                    newlabel.Tag = aList(i).ITEM(4)
                    newlabel.Name = "lab" + CStr(i - 1)
                    newlabel.Text = aList(i).ITEM(3)
                    'Screen 6 FONT VALUE TESTs
                    Dim SelFontStyle = Drawing.FontStyle.Regular
                    ' The nested tests amount to OR-ing the bold, underline and italic flags; for
                    ' example, bold and italic without underline gives Bold Or Italic.
                    If aList(i).Item(9) = True Then SelFontStyle = FontStyle.Bold
                    If aList(i).Item(10) = True Then
                        If SelFontStyle = FontStyle.Bold Then
                            SelFontStyle = FontStyle.Bold Or FontStyle.Underline
                        Else
                            SelFontStyle = FontStyle.Underline
                        End If
                    End If
                    If aList(i).Item(8) = True Then
                        If SelFontStyle = (FontStyle.Bold Or FontStyle.Underline) Then
                            SelFontStyle = FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline
                        Else
                            If SelFontStyle = FontStyle.Bold Then
                                SelFontStyle = FontStyle.Bold Or FontStyle.Italic
                            Else
                                If SelFontStyle = FontStyle.Underline Then
                                    SelFontStyle = FontStyle.Italic Or FontStyle.Underline
                                Else
                                    SelFontStyle = FontStyle.Italic
                                End If
                            End If
                        End If

                    End If
                    newlabel.Font = New System.Drawing.Font(aList(i).Item(6).ToString, aList(i).Item(5), SelFontStyle, GraphicsUnit.Pixel)
                    ' The colour is saved as Color.Name, a semicolon and Color.ToString. An
                    ' unnamed colour's ToString contains [A=, so this branch cuts out each number
                    ' between its marker and the next one. For ...;Color [A=255, R=10, G=20,
                    ' B=30], alpha is the text after [A= up to , R=, which is 255, and blue runs
                    ' from B= to the closing bracket, giving 30.
                    If InStr(aList(i).Item(7), "[A=") > 1 Then
                        alpha = (Mid(aList(i).Item(7), InStr(aList(i).Item(7), "[A=") + 3, InStr(aList(i).Item(7), ", R=") - (InStr(aList(i).Item(7), "[A=") + 3)))
                        blue = (Mid(aList(i).Item(7), InStr(aList(i).Item(7), " B=") + 3, InStr(aList(i).Item(7), "]") - (InStr(aList(i).Item(7), " B=") + 3)))
                        green = (Mid(aList(i).Item(7), InStr(aList(i).Item(7), " G=") + 3, InStr(aList(i).Item(7), ", B=") - (InStr(aList(i).Item(7), " G=") + 3)))
                        red = (Mid(aList(i).Item(7), InStr(aList(i).Item(7), " R=") + 3, InStr(aList(i).Item(7), ", G=") - (InStr(aList(i).Item(7), " R=") + 3)))
                        ' The example above gives FromArgb(255, 10, 20, 30).
                        newlabel.ForeColor = Color.FromArgb(alpha, red, green, blue)
                    Else
                        ' A named colour saves as, for example, Red;Color [Red]. FontString
                        ' becomes Color [Red], Right keeps the 4 characters after the bracket,
                        ' giving Red], and removing ] leaves Red for Color.FromName.
                        FontString = Mid(aList(i).Item(7), InStr(aList(i).Item(7), ";") + 1)
                        newlabel.ForeColor = Drawing.Color.FromName(Replace(Microsoft.VisualBasic.Right(FontString, Microsoft.VisualBasic.Len(FontString) - Microsoft.VisualBasic.InStr(FontString, "[")), "]", ""))
                    End If
                    newlabel.Parent = Me.picWorkspace
                    newlabel.BackColor = Color.Transparent
                    newlabel.AutoSize = True
                    newlabel.Focus()
                    AddHandler newlabel.DoubleClick, AddressOf TestLabel1_DoubleClick
                    AddHandler newlabel.MouseDown, AddressOf blah_click
                    AddHandler newlabel.MouseMove, AddressOf blah_Move
                    AddHandler newlabel.MouseUp, AddressOf blah_MouseUp
                    AddHandler newlabel.KeyDown, AddressOf Blah_Keydown
                    ' blah is the form-level label list that mnuSave_Click and
                    ' delete_all_labels_and_pics walk.
                    blah.Add(newlabel)

                    Me.Controls.Add(blah(i - 1))
                    blah(i - 1).parent = Me.picWorkspace
                Next
                L = i - 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes and disposes every text label, then every icon list, and resets each list's counter
    ''' through delete_pics' ByRef argument, so later loads start indexing from empty lists.
    ''' </summary>
    Sub delete_all_labels_and_pics()
        Dim i As Integer
        For i = 0 To blah.Count - 1
            Me.picWorkspace.Controls.Remove(blah(i))
            blah(i).Dispose()
        Next i
        blah.Clear()
        L = 0
        delete_pics(pict, Me.I)
        delete_pics(Pict2, D)
        delete_pics(Pict3, F)
        delete_pics(pict4, K)
        delete_pics(pict5, N)
        delete_pics(Pict6, O)
        delete_pics(Pict7, P)
        delete_pics(Pict8, Q)
        delete_pics(Pict9, R)
        delete_pics(Pict10, S)
        delete_pics(Pict11, T)
        delete_pics(Pict12, U)
        delete_pics(Pict13, V)
        delete_pics(Pict14, W)
        delete_pics(Pict15, A)
        delete_pics(Pict16, B)
        delete_pics(Pict17, Z)
    End Sub

    ''' <summary>
    ''' Removes each control from picWorkspace and disposes it, then clears the list; publicInterger
    ''' is ByRef, so the caller's counter is set to 0.
    ''' </summary>
    Sub delete_pics(ByRef arry As ArrayList, ByRef publicInterger As Integer)
        Dim i As Integer
        For i = 0 To arry.Count - 1
            Me.picWorkspace.Controls.Remove(arry(i))
            arry(i).Dispose()
            arry.Remove(i)
        Next i
        arry.Clear()
        publicInterger = 0
    End Sub

    ''' <summary>
    ''' Acts only when a canvas bitmap exists. A titled map prompts to save first, and a Yes runs
    ''' mnuSave_Click before anything is removed, since the save reads the labels that
    ''' delete_all_labels_and_pics disposes.
    ''' </summary>
    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        If Not modCanvas.CanvasBitmap Is Nothing Then
            If Me.Text <> "ValdeRixMapper - Untitled" Then
                ' Msg keeps any prompt set elsewhere; it is reset to Nothing at the end so the
                ' next close falls back to the default text.
                If Msg Is Nothing Then
                    Msg = "Save picture before closing it?"
                End If
                MBR = MsgBox(Msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Save")

                If MBR = MsgBoxResult.Yes Then
                    mnuSave.PerformClick()
                Else
                End If
            End If


            delete_all_labels_and_pics()
            WorkspaceDisplayTimer.Enabled = False
            modCanvas.DoClose()

            ' After DoClose the viewport is given the canvas's current bitmap, and the workspace
            ' image is taken from the viewport once layout has run.
            modViewport.CanvasBitmap = modCanvas.CanvasBitmap
            'Run layout to adjust other control dimensions and scaling.

            Me.SuspendLayout()
            ' Layout receives the client area minus the toolbar width and the option bar height.
            modViewport.Layout(OptionBarHeight, ToolBarWidth, ClientSize.Width - ToolBarWidth, ClientSize.Height - OptionBarHeight)
            Me.ResumeLayout(True)

            picWorkspace.Image = modViewport.CanvasBitmap
            Msg = Nothing
        End If
    End Sub

    ''' <summary>
    ''' DoSave returns the map name, and an empty name skips all table writes. Otherwise any
    ''' existing Maps row with that name is replaced by a new one, and the labels and picture lists
    ''' are written under the new row's oID. The XML write at the end runs whether or not a name
    ''' came back.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Dim MapName As String
        MapName = modCanvas.DoSave()

        If Len(MapName) > 0 Then
            Dim iList As ArrayList = New ArrayList
            Dim MapRow As DataRow
            Dim fields() As String = New String() {"oID"}
            Dim oID As Integer = 0
            ' Single quotes are doubled so the name can sit inside the quoted filter. When several
            ' rows match, the loop leaves oID at the last one and only that row is deleted; an oID
            ' of 0 means no match.
            iList = Functions.ReadTablesql(fields, ValdeRix.Maps, "MapName = '" + Replace(MapName, "'", "''") + "'", "oID")
            If Not iList Is Nothing Then
                If iList.Count > 1 Then
                    For i As Integer = 1 To iList.Count - 1
                        oID = iList(i).item(0)
                    Next
                End If
                If oID <> Nothing Then
                    ValdeRix.Maps.FindByoID(oID).Delete()
                End If
            End If

            MapRow = ValdeRix.Maps.NewRow()
            MapRow.Item(1) = MapName
            ' Item 2 holds the save time as the short date plus h:mm:ss tt; items 3 and 4 keep the
            ' vertical and horizontal pan.
            MapRow.Item(2) = Date.Now.ToShortDateString + " " + Microsoft.VisualBasic.Format(Date.Now, "h:mm:ss tt")
            MapRow.Item(3) = vsbPanDown.Value
            MapRow.Item(4) = hsbPanRight.Value
            ValdeRix.Maps.Rows.Add(MapRow)


            Dim aList2 As ArrayList = New ArrayList
            Dim fields2() As String = New String() {"oID"}
            Dim iOID As Integer = 0
            ' The table is queried again to learn the oID given to the row just added, again
            ' taking the last match; if nothing matches, iOID stays 0.
            aList2 = Functions.ReadTablesql(fields2, ValdeRix.Maps, "MapName = '" + Replace(MapName, "'", "''") + "'", "oID")
            If Not aList2 Is Nothing Then
                If aList2.Count > 1 Then
                    For a As Integer = 1 To aList2.Count - 1
                        iOID = aList2(a).item(0)
                    Next
                End If
            End If

            For i As Integer = 0 To blah.Count - 1
                ' Labels whose Enabled is False are left out of the saved map.
                If blah(i).enabled = True Then
                    Dim r As DataRow = ValdeRix.MapLabels.NewRow()
                    r.Item(1) = iOID
                    r.Item(2) = blah(i).name
                    r.Item(3) = blah(i).Location.X
                    r.Item(4) = blah(i).Location.Y
                    r.Item(5) = blah(i).text
                    r.Item(6) = blah(i).tag
                    r.Item(7) = blah(i).Font.Size
                    r.Item(8) = blah(i).Font.Name
                    ' Stored as Name;ToString, for example Red;Color [Red], which load_labels
                    ' parses back into a colour.
                    r.Item(9) = blah(i).ForeColor.Name.ToString + ";" + blah(i).ForeColor.ToString
                    r.Item(10) = blah(i).Font.Italic
                    r.Item(11) = blah(i).Font.Bold
                    r.Item(12) = blah(i).Font.Underline
                    ValdeRix.MapLabels.Rows.Add(r)
                End If
            Next

            ' All 17 lists that delete_all_labels_and_pics clears are saved here, each under its
            ' own fixed name and the new map oID.
            save_pict(pict, iOID, "FirPIC")
            save_pict(Pict2, iOID, "SecPIC")
            save_pict(Pict3, iOID, "ThrPIC")
            save_pict(pict4, iOID, "FouPIC")
            save_pict(pict5, iOID, "FifPIC")
            save_pict(Pict6, iOID, "SixPIC")
            save_pict(Pict7, iOID, "SevPIC")
            save_pict(Pict8, iOID, "EigPIC")
            save_pict(Pict9, iOID, "NinPIC")
            save_pict(Pict10, iOID, "TenPIC")
            save_pict(Pict11, iOID, "ElePIC")
            save_pict(Pict12, iOID, "TwePIC")
            save_pict(Pict13, iOID, "ThiPIC")
            save_pict(Pict14, iOID, "ForPIC")
            save_pict(Pict15, iOID, "FivPIC")
            save_pict(Pict16, iOID, "SicPIC")
            save_pict(Pict17, iOID, "SebPIC")

        End If


        ' The whole dataset is written beside the executable whenever the Location table has rows,
        ' even when DoSave returned no name.
        If ValdeRix.Location.Rows.Count > 0 Then
            ValdeRix.WriteXml(Application.StartupPath + "\ValdeRix.xml")
        End If


    End Sub
End Class
