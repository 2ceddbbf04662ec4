' Lets the user pick a drawing tool from the toolbar and drag labels and pictures around the
' workspace with the mouse. A toolbar click closes the first panel, pushes only the chosen button,
' hides the other tools' option bars and shows the chosen tool's bar. The drag handlers share the
' form fields x, y, px, py and M: a click records the start, moves reposition the control while M
' is 1, and a label's mouse-up stores its scrolled position in Tag and clears M. Controls are
' found by stripping a name prefix, so the late-bound sender.name calls rely on Option Strict Off.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles every toolbar button by its position in ToolBar.Buttons, so reordering the buttons
    ''' changes which tool each one selects.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

        ' ClosePanel1 runs before the Select, so even an index that no case handles still closes
        ' the panel.
        Call ClosePanel1()

        ' Cases 0 through 6 map to seven tools; any other index, such as -1 from IndexOf, matches
        ' no case and leaves the current tool and bars unchanged.
        Select Case ToolBar.Buttons.IndexOf(e.Button)
            ' Index 0 = modLine tool

            Case 0
                ' Suspending layout batches the pushed states, the hidden bars and the new bar's
                ' layout, so the form reflows once at ResumeLayout(True).
                Me.SuspendLayout()

                ' The pushed states act like radio buttons: each case clears the six other buttons
                ' and pushes its own, so exactly one of buttons 0 to 6 appears pressed.
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(5).Pushed = False


                ToolBar.Buttons(0).Pushed = True
                ToolBar.Buttons(6).Pushed = False
                ' Every other tool's option bar is hidden before this tool's bar is laid out, so
                ' only the selected tool's bar takes up room.
                modRec.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOval.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modDraw.HideOptionsBar()
                modErase.HideOptionsBar()

                ' The bar is sized from StandardBarHeight and ToolBarWidth before ResumeLayout, so
                ' its size is already in place when the form reflows.
                modLine.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                ' SelectedTool is set before the bar is shown and refreshed.
                SelectedTool = Tools.Line

                ' Only the line tool passes an argument ("N") to ShowOptionsBar; every other case
                ' calls it with none.
                modLine.ShowOptionsBar("N")
                modLine.RefreshOptionsBar()

                ' Index 1 = modRec tool
            Case 1
                ' Same order as the line case: clear the other buttons, hide the other bars, lay
                ' out, resume, select, then show and refresh.
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(5).Pushed = False
                ToolBar.Buttons(1).Pushed = True
                ToolBar.Buttons(6).Pushed = False

                modLine.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOval.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modDraw.HideOptionsBar()
                modErase.HideOptionsBar()

                modRec.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                SelectedTool = Tools.Rec

                modRec.ShowOptionsBar()
                modRec.RefreshOptionsBar()


                ' Index 2 = modRecFilled tool
            Case 2
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(5).Pushed = False
                ToolBar.Buttons(2).Pushed = True
                ToolBar.Buttons(6).Pushed = False

                modLine.HideOptionsBar()
                modRec.HideOptionsBar()
                modOval.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modDraw.HideOptionsBar()
                modErase.HideOptionsBar()

                modRecFilled.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                SelectedTool = Tools.RecFilled
                modRecFilled.ShowOptionsBar()
                modRecFilled.RefreshOptionsBar()
                ' Index 3 = modOval tool
            Case 3
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(3).Pushed = True
                ToolBar.Buttons(5).Pushed = False
                ToolBar.Buttons(6).Pushed = False

                modLine.HideOptionsBar()
                modRec.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modDraw.HideOptionsBar()
                modErase.HideOptionsBar()

                modOval.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                SelectedTool = Tools.Oval

                modOval.ShowOptionsBar()
                modOval.RefreshOptionsBar()

            ' Button 4 selects the filled oval tool, following the same steps as the other cases.
            Case 4
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = True
                ToolBar.Buttons(5).Pushed = False
                ToolBar.Buttons(6).Pushed = False

                modLine.HideOptionsBar()
                modRec.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOval.HideOptionsBar()
                modDraw.HideOptionsBar()
                modErase.HideOptionsBar()

                modOvalFilled.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                SelectedTool = Tools.OvalFilled

                modOvalFilled.ShowOptionsBar()
                modOvalFilled.RefreshOptionsBar()

            Case 5
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(5).Pushed = True
                ToolBar.Buttons(6).Pushed = False

                modLine.HideOptionsBar()
                modRec.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOval.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modErase.HideOptionsBar()

                modDraw.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                SelectedTool = Tools.Draw

                modDraw.ShowOptionsBar()
                modDraw.RefreshOptionsBar()

            Case 6
                Me.SuspendLayout()

                ToolBar.Buttons(0).Pushed = False
                ToolBar.Buttons(1).Pushed = False
                ToolBar.Buttons(2).Pushed = False
                ToolBar.Buttons(3).Pushed = False
                ToolBar.Buttons(4).Pushed = False
                ToolBar.Buttons(5).Pushed = False
                ToolBar.Buttons(6).Pushed = True

                modLine.HideOptionsBar()
                modRec.HideOptionsBar()
                modRecFilled.HideOptionsBar()
                modOval.HideOptionsBar()
                modOvalFilled.HideOptionsBar()
                modDraw.HideOptionsBar()

                modErase.LayoutOptionsBar((StandardBarHeight), ToolBarWidth)
                Me.ResumeLayout(True)

                ' Button 6 maps to Tools.Erase1.
                SelectedTool = Tools.Erase1

                modErase.ShowOptionsBar()
                modErase.RefreshOptionsBar()


        End Select

    End Sub


    ''' <summary>
    ''' Starts a drag of a label in blah by recording where the pointer and the label were when the
    ''' button went down.
    ''' </summary>
    Sub blah_click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' MousePosition is in screen coordinates, unlike e.X and e.Y, which are relative to the
        ' label; since the label moves during the drag, screen coordinates keep the measured
        ' offset stable.
        x = MousePosition.X
        y = MousePosition.Y

        ' The sender's name with "lab" removed, so "lab3" becomes "3", is the index into blah.
        px = blah(Replace(sender.name.tostring(), "lab", "")).location.X
        py = blah(Replace(sender.name.tostring(), "lab", "")).location.Y

        ' M = 1 marks a drag in progress; the move handlers only reposition a control while it is
        ' 1.
        M = 1
        blah(Replace(sender.name.tostring(), "lab", "")).Focus()
        ' BringToFront keeps the dragged label above the controls it passes over.
        blah(Replace(sender.name.tostring(), "lab", "")).bringtofront()

    End Sub

    ''' <summary>
    ''' Pressing Delete on a label takes it off the workspace.
    ''' </summary>
    Private Sub Blah_Keydown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Delete Then
            ' The label leaves picWorkspace but stays in blah, and disabling it stops it from
            ' taking focus when the loop below walks the collection.
            picWorkspace.Controls.Remove(blah(Replace(sender.name.tostring(), "lab", "")))
            blah(Replace(sender.name.tostring(), "lab", "")).enabled = False
            ' Each label in blah is asked for focus in turn, so after the loop a remaining label
            ' that accepts focus holds it.
            For Each temp As Label In blah
                temp.Focus()
            Next

        End If
    End Sub
    ''' <summary>
    ''' Moves the label by the pointer's travel since the click, but only while M is 1.
    ''' </summary>
    Sub blah_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


        If M = 1 Then
            Dim xx As Integer
            Dim yy As Integer
            ' xx and yy are start minus current pointer position; e.g. a drag that began at screen
            ' x 500 with the label at px 100, pointer now at 530: xx = -30, poi.X = 130, so the
            ' label follows the pointer by 30 pixels.
            xx = x - MousePosition.X
            yy = y - MousePosition.Y
            Dim poi As Point
            poi = New Point
            poi.X = px - xx
            poi.Y = py - yy
            blah(Replace(sender.name.tostring(), "lab", "")).Location = poi
        End If

    End Sub
    ''' <summary>
    ''' Ends a label drag and records where it landed.
    ''' </summary>
    Sub blah_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim poi As Point
        poi = New Point
        ' Adding the scroll bar values turns the visible location into a position in the scrolled
        ' workspace; e.g. location X 130 with hsbPanRight at 200 stores X 330.
        poi.X = blah(Replace(sender.name.tostring(), "lab", "")).location.X + hsbPanRight.Value
        poi.Y = blah(Replace(sender.name.tostring(), "lab", "")).location.Y + vsbPanDown.Value
        ' Tag holds the position as Point.ToString text, such as {X=330,Y=80}.
        blah(Replace(sender.name.tostring(), "lab", "")).tag = (poi.tostring())
        ' Clearing M ends the drag, so later mouse moves no longer shift any label or picture.
        M = 0

    End Sub

    ''' <summary>
    ''' Starts a drag of a picture held in one of seventeen lists, chosen by the sender's name.
    ''' </summary>
    Sub pict_click(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        x = MousePosition.X
        y = MousePosition.Y

        Dim aa As ArrayList
        Dim bb As String
        ' The first six characters choose the list; e.g. "SecPIC4" gives bb "SecPIC", list Pict2
        ' and index "4" once the prefix is removed.
        bb = Strings.Left(sender.name.tostring(), 6)
        ' Each prefix must match exactly; "FouPIC" picks pict4 while "ForPIC" picks Pict14.
        Select Case bb
            Case "FirPIC"
                aa = pict
            Case "SecPIC"
                aa = Pict2
            Case "ThrPIC"
                aa = Pict3
            Case "FouPIC"
                aa = pict4
            Case "FifPIC"
                aa = pict5
            Case "SixPIC"
                aa = Pict6
            Case "SevPIC"
                aa = Pict7
            Case "EigPIC"
                aa = Pict8
            Case "NinPIC"
                aa = Pict9
            Case "TenPIC"
                aa = Pict10
            Case "ElePIC"
                aa = Pict11
            Case "TwePIC"
                aa = Pict12
            Case "ThiPIC"
                aa = Pict13
            Case "ForPIC"
                aa = Pict14
            Case "FivPIC"
                aa = Pict15
            Case "SicPIC"
                aa = Pict16
            Case "SebPIC"
                aa = Pict17
        End Select

        px = aa(Replace(sender.name.tostring(), bb, "")).location.X
        py = aa(Replace(sender.name.tostring(), bb, "")).location.Y

        ' x, y, px, py and M are shared with the label drag, so only one label or picture can be
        ' dragged at a time.
        M = 1
        aa(Replace(sender.name.tostring(), bb, "")).Focus()
        aa(Replace(sender.name.tostring(), bb, "")).bringtofront()

    End Sub
    ''' <summary>
    ''' Repositions a dragged picture while M is 1, using the same offset arithmetic as blah_Move.
    ''' </summary>
    Sub pict_Move(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim aa As ArrayList
        Dim bb As String

        If M = 1 Then
            Dim xx As Integer
            Dim yy As Integer
            xx = x - MousePosition.X
            yy = y - MousePosition.Y
            Dim poi As Point
            poi = New Point
            poi.X = px - xx
            poi.Y = py - yy
            ' aa and bb are locals, so the prefix lookup is repeated on every move event instead
            ' of being kept from the click.
            bb = Strings.Left(sender.name.tostring(), 6)
            Select Case bb
                Case "FirPIC"
                    aa = pict
                Case "SecPIC"
                    aa = Pict2
                Case "ThrPIC"
                    aa = Pict3
                Case "FouPIC"
                    aa = pict4
                Case "FifPIC"
                    aa = pict5
                Case "SixPIC"
                    aa = Pict6
                Case "SevPIC"
                    aa = Pict7
                Case "EigPIC"
                    aa = Pict8
                Case "NinPIC"
                    aa = Pict9
                Case "TenPIC"
                    aa = Pict10
                Case "ElePIC"
                    aa = Pict11
                Case "TwePIC"
                    aa = Pict12
                Case "ThiPIC"
                    aa = Pict13
                Case "ForPIC"
                    aa = Pict14
                Case "FivPIC"
                    aa = Pict15
                Case "SicPIC"
                    aa = Pict16
                Case "SebPIC"
                    aa = Pict17
            End Select

            ' The picture is found in the chosen list by the rest of its name and moved to the
            ' start location plus the pointer's travel.
            aa(Replace(sender.name.tostring(), bb, "")).Location = poi

        End If
    End Sub

    
End Class
