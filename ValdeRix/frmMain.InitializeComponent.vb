Imports System.IO
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.picWorkspace = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Picture2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RubToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScrapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BedDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BoxStandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LadderStandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NaturalFoodSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FeederToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TrailCamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveableTrailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveableTrailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveableTrailToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveableTrailToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.DriverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StanderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuSeparator01 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSeparator02 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.mnuCalendar = New System.Windows.Forms.MenuItem
        Me.mnuClubSync = New System.Windows.Forms.MenuItem
        Me.mnuHarvestReport = New System.Windows.Forms.MenuItem
        Me.mnuAnimalAnalyzer = New System.Windows.Forms.MenuItem
        Me.mnuJWLsite = New System.Windows.Forms.MenuItem
        Me.mnuPhoto = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtThickness = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tbTransparency = New System.Windows.Forms.TrackBar
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.picTransPreview = New System.Windows.Forms.PictureBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StandardToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.picTransPreview2 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.tbTransparency2 = New System.Windows.Forms.TrackBar
        Me.cmbFillType = New System.Windows.Forms.ComboBox
        Me.WorkspaceDisplayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ItalicsLbl = New System.Windows.Forms.Label
        Me.UnderLineLbl = New System.Windows.Forms.Label
        Me.BoldLbl = New System.Windows.Forms.Label
        Me.CloseLbl = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.FontsLbl = New System.Windows.Forms.Label
        Me.hsbPanRight = New System.Windows.Forms.HScrollBar
        Me.vsbPanDown = New System.Windows.Forms.VScrollBar
        Me.ValdeRix = New ValdeRix.DataSet1
        Me.CalSchema = New ValdeRix.CalSchema
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MoveableFoodPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.picWorkspace, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.tbTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTransPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTransPreview2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbTransparency2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ValdeRix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalSchema, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picWorkspace
        '
        Me.picWorkspace.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.picWorkspace.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picWorkspace.ContextMenuStrip = Me.ContextMenuStrip1
        Me.picWorkspace.Cursor = System.Windows.Forms.Cursors.Cross
        Me.picWorkspace.Location = New System.Drawing.Point(30, 90)
        Me.picWorkspace.Name = "picWorkspace"
        Me.picWorkspace.Size = New System.Drawing.Size(608, 299)
        Me.picWorkspace.TabIndex = 1
        Me.picWorkspace.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextToolStripMenuItem, Me.PictureToolStripMenuItem, Me.Picture2ToolStripMenuItem, Me.RubToolStripMenuItem, Me.ScrapeToolStripMenuItem, Me.BedDownToolStripMenuItem, Me.BoxStandToolStripMenuItem, Me.LadderStandToolStripMenuItem, Me.NaturalFoodSourceToolStripMenuItem, Me.FeederToolStripMenuItem, Me.TrailCamToolStripMenuItem, Me.MoveableTrailToolStripMenuItem, Me.MoveableTrailToolStripMenuItem1, Me.MoveableTrailToolStripMenuItem2, Me.MoveableTrailToolStripMenuItem3, Me.MoveableFoodPlotToolStripMenuItem, Me.DriverToolStripMenuItem, Me.StanderToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(184, 422)
        '
        'TextToolStripMenuItem
        '
        Me.TextToolStripMenuItem.Image = My.Resources.Resources.Text
        Me.TextToolStripMenuItem.Name = "TextToolStripMenuItem"
        Me.TextToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TextToolStripMenuItem.Text = "Text"
        '
        'PictureToolStripMenuItem
        '
        Me.PictureToolStripMenuItem.Image = My.Resources.Resources.DeerAntler
        Me.PictureToolStripMenuItem.Name = "PictureToolStripMenuItem"
        Me.PictureToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PictureToolStripMenuItem.Text = "Buck"
        '
        'Picture2ToolStripMenuItem
        '
        Me.Picture2ToolStripMenuItem.Image = My.Resources.Resources.Doe
        Me.Picture2ToolStripMenuItem.Name = "Picture2ToolStripMenuItem"
        Me.Picture2ToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.Picture2ToolStripMenuItem.Text = "Doe"
        '
        'RubToolStripMenuItem
        '
        Me.RubToolStripMenuItem.Image = My.Resources.Resources.Rub
        Me.RubToolStripMenuItem.Name = "RubToolStripMenuItem"
        Me.RubToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.RubToolStripMenuItem.Text = "Rub"
        '
        'ScrapeToolStripMenuItem
        '
        Me.ScrapeToolStripMenuItem.Image = My.Resources.Resources.Scrape
        Me.ScrapeToolStripMenuItem.Name = "ScrapeToolStripMenuItem"
        Me.ScrapeToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.ScrapeToolStripMenuItem.Text = "Scrape"
        '
        'BedDownToolStripMenuItem
        '
        Me.BedDownToolStripMenuItem.Image = My.Resources.Resources.beddown
        Me.BedDownToolStripMenuItem.Name = "BedDownToolStripMenuItem"
        Me.BedDownToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.BedDownToolStripMenuItem.Text = "Bed Down"
        '
        'BoxStandToolStripMenuItem
        '
        Me.BoxStandToolStripMenuItem.Image = My.Resources.Resources.BoxStand
        Me.BoxStandToolStripMenuItem.Name = "BoxStandToolStripMenuItem"
        Me.BoxStandToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.BoxStandToolStripMenuItem.Text = "Box Stand"
        '
        'LadderStandToolStripMenuItem
        '
        Me.LadderStandToolStripMenuItem.Image = My.Resources.Resources.LadderStand
        Me.LadderStandToolStripMenuItem.Name = "LadderStandToolStripMenuItem"
        Me.LadderStandToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.LadderStandToolStripMenuItem.Text = "Ladder Stand"
        '
        'NaturalFoodSourceToolStripMenuItem
        '
        Me.NaturalFoodSourceToolStripMenuItem.Image = My.Resources.Resources.Acorn
        Me.NaturalFoodSourceToolStripMenuItem.Name = "NaturalFoodSourceToolStripMenuItem"
        Me.NaturalFoodSourceToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.NaturalFoodSourceToolStripMenuItem.Text = "Natural Food Source"
        '
        'FeederToolStripMenuItem
        '
        Me.FeederToolStripMenuItem.Image = My.Resources.Resources.feeder
        Me.FeederToolStripMenuItem.Name = "FeederToolStripMenuItem"
        Me.FeederToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.FeederToolStripMenuItem.Text = "Feeder"
        '
        'TrailCamToolStripMenuItem
        '
        Me.TrailCamToolStripMenuItem.Image = My.Resources.Resources.Camera
        Me.TrailCamToolStripMenuItem.Name = "TrailCamToolStripMenuItem"
        Me.TrailCamToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TrailCamToolStripMenuItem.Text = "Trail Cam"
        '
        'MoveableTrailToolStripMenuItem
        '
        Me.MoveableTrailToolStripMenuItem.Image = My.Resources.Resources.Easttowest
        Me.MoveableTrailToolStripMenuItem.Name = "MoveableTrailToolStripMenuItem"
        Me.MoveableTrailToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.MoveableTrailToolStripMenuItem.Text = "Moveable Trail"
        '
        'MoveableTrailToolStripMenuItem1
        '
        Me.MoveableTrailToolStripMenuItem1.Image = My.Resources.Resources.NorthtoWest
        Me.MoveableTrailToolStripMenuItem1.Name = "MoveableTrailToolStripMenuItem1"
        Me.MoveableTrailToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.MoveableTrailToolStripMenuItem1.Text = "Moveable Trail"
        '
        'MoveableTrailToolStripMenuItem2
        '
        Me.MoveableTrailToolStripMenuItem2.Image = My.Resources.Resources.NorthWesttoSouthEast
        Me.MoveableTrailToolStripMenuItem2.Name = "MoveableTrailToolStripMenuItem2"
        Me.MoveableTrailToolStripMenuItem2.Size = New System.Drawing.Size(183, 22)
        Me.MoveableTrailToolStripMenuItem2.Text = "Moveable Trail"
        '
        'MoveableTrailToolStripMenuItem3
        '
        Me.MoveableTrailToolStripMenuItem3.Image = My.Resources.Resources.NorthEasttoSouthWest
        Me.MoveableTrailToolStripMenuItem3.Name = "MoveableTrailToolStripMenuItem3"
        Me.MoveableTrailToolStripMenuItem3.Size = New System.Drawing.Size(183, 22)
        Me.MoveableTrailToolStripMenuItem3.Text = "Moveable Trail"
        '
        'DriverToolStripMenuItem
        '
        Me.DriverToolStripMenuItem.Image = My.Resources.Resources.Driver
        Me.DriverToolStripMenuItem.Name = "DriverToolStripMenuItem"
        Me.DriverToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DriverToolStripMenuItem.Text = "Driver"
        '
        'StanderToolStripMenuItem
        '
        Me.StanderToolStripMenuItem.Image = My.Resources.Resources.Stander
        Me.StanderToolStripMenuItem.Name = "StanderToolStripMenuItem"
        Me.StanderToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.StanderToolStripMenuItem.Text = "Stander"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuTools})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuClose, Me.mnuSeparator01, Me.mnuSave, Me.mnuSeparator02, Me.mnuExit, Me.mnuPrint})
        Me.mnuFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNew.Text = "&New..."
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open..."
        '
        'mnuClose
        '
        Me.mnuClose.Index = 2
        Me.mnuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.mnuClose.Text = "&Close"
        '
        'mnuSeparator01
        '
        Me.mnuSeparator01.Index = 3
        Me.mnuSeparator01.Text = "-"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 4
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save..."
        '
        'mnuSeparator02
        '
        Me.mnuSeparator02.Index = 5
        Me.mnuSeparator02.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 6
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.mnuExit.Text = "E&xit"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 7
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo})
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuUndo.Text = "Undo"
        '
        'mnuTools
        '
        Me.mnuTools.Index = 2
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCalendar, Me.mnuClubSync, Me.mnuHarvestReport, Me.mnuAnimalAnalyzer, Me.mnuJWLsite, Me.mnuPhoto})
        Me.mnuTools.Text = "&Tools"
        '
        'mnuCalendar
        '
        Me.mnuCalendar.Index = 0
        Me.mnuCalendar.Text = "&Calendar..."
        '
        'mnuClubSync
        '
        Me.mnuClubSync.Index = 1
        Me.mnuClubSync.Text = "Club &Sync..."
        '
        'mnuHarvestReport
        '
        Me.mnuHarvestReport.Index = 2
        Me.mnuHarvestReport.Text = "&Harvest Report..."
        '
        'mnuAnimalAnalyzer
        '
        Me.mnuAnimalAnalyzer.Index = 3
        Me.mnuAnimalAnalyzer.Text = "&Analyzer..."
        '
        'mnuJWLsite
        '
        Me.mnuJWLsite.Index = 4
        Me.mnuJWLsite.Text = "Paint Tools &Web Site"
        '
        'mnuPhoto
        '
        Me.mnuPhoto.Index = 5
        Me.mnuPhoto.Text = "&Photos..."
        '
        'OpenFileDialog1
        '
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(29, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 14)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Color Z"
        '
        'txtThickness
        '
        Me.txtThickness.Location = New System.Drawing.Point(87, StandardBarHeight)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Size = New System.Drawing.Size(31, 20)
        Me.txtThickness.TabIndex = 1
        Me.txtThickness.Text = "255"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(75, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 14)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Thickness"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(189, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Transparency 100%"
        '
        'tbTransparency
        '
        Me.tbTransparency.Location = New System.Drawing.Point(137, 38)
        Me.tbTransparency.Maximum = 100
        Me.tbTransparency.Name = "tbTransparency"
        Me.tbTransparency.Size = New System.Drawing.Size(181, 45)
        Me.tbTransparency.TabIndex = 2
        Me.tbTransparency.TickFrequency = 5
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'picTransPreview
        '
        Me.picTransPreview.BackColor = System.Drawing.Color.Red
        Me.picTransPreview.BackgroundImage = CType(resources.GetObject("picTransPreview.BackgroundImage"), System.Drawing.Image)
        Me.picTransPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTransPreview.Location = New System.Drawing.Point(321, 60)
        Me.picTransPreview.Name = "picTransPreview"
        Me.picTransPreview.Size = New System.Drawing.Size(39, 27)
        Me.picTransPreview.TabIndex = 13
        Me.picTransPreview.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StandardToolBar
        '
        Me.StandardToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.StandardToolBar.AutoSize = False
        Me.StandardToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton11})
        Me.StandardToolBar.ButtonSize = New System.Drawing.Size(16, 16)
        Me.StandardToolBar.DropDownArrows = True
        Me.StandardToolBar.ImageList = Me.ImageList1
        Me.StandardToolBar.Location = New System.Drawing.Point(0, 0)
        Me.StandardToolBar.Name = "StandardToolBar"
        Me.StandardToolBar.ShowToolTips = True
        Me.StandardToolBar.Size = New System.Drawing.Size(794, 24)
        Me.StandardToolBar.TabIndex = 14
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.ToolTipText = "New"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.ToolTipText = "Open"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.ToolTipText = "Save"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ToolTipText = "Undo"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.ImageIndex = 4
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.ToolTipText = "Print"
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton12})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(16, 16)
        Me.ToolBar.Divider = False
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList2
        Me.ToolBar.Location = New System.Drawing.Point(1, 88)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(24, 158)
        Me.ToolBar.TabIndex = 15
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 0
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.ToolTipText = "Line"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 1
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.ToolTipText = "Rectangle"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 2
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.ToolTipText = "Rectangle Filled"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 3
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.ToolTipText = "Oval"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 4
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.ToolTipText = "Oval Filled"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 5
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.ToolTipText = "Draw"
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.ImageIndex = 6
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.ToolTipText = "Erase"
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'picTransPreview2
        '
        Me.picTransPreview2.BackColor = System.Drawing.Color.Red
        Me.picTransPreview2.BackgroundImage = CType(resources.GetObject("picTransPreview2.BackgroundImage"), System.Drawing.Image)
        Me.picTransPreview2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTransPreview2.Location = New System.Drawing.Point(613, 61)
        Me.picTransPreview2.Name = "picTransPreview2"
        Me.picTransPreview2.Size = New System.Drawing.Size(39, 27)
        Me.picTransPreview2.TabIndex = 22
        Me.picTransPreview2.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(384, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 14)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Color Z"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(481, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 14)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Transparency 100%"
        '
        'tbTransparency2
        '
        Me.tbTransparency2.Location = New System.Drawing.Point(429, 39)
        Me.tbTransparency2.Maximum = 100
        Me.tbTransparency2.Name = "tbTransparency2"
        Me.tbTransparency2.Size = New System.Drawing.Size(181, 45)
        Me.tbTransparency2.TabIndex = 18
        Me.tbTransparency2.TickFrequency = 5
        '
        'cmbFillType
        '
        Me.cmbFillType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFillType.Items.AddRange(New Object() {" Solid", " Gradient Left to Right", " Gradient Right to Left", " Gradient Top to Bottom", " Gradient Bottom to Top"})
        Me.cmbFillType.Location = New System.Drawing.Point(29, 38)
        Me.cmbFillType.Name = "cmbFillType"
        Me.cmbFillType.Size = New System.Drawing.Size(142, 21)
        Me.cmbFillType.TabIndex = 23
        '
        'WorkspaceDisplayTimer
        '
        Me.WorkspaceDisplayTimer.Enabled = True
        Me.WorkspaceDisplayTimer.Interval = 75
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ItalicsLbl)
        Me.Panel1.Controls.Add(Me.UnderLineLbl)
        Me.Panel1.Controls.Add(Me.BoldLbl)
        Me.Panel1.Controls.Add(Me.CloseLbl)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.FontsLbl)
        Me.Panel1.Location = New System.Drawing.Point(269, 148)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(303, 164)
        Me.Panel1.TabIndex = 24
        Me.Panel1.Visible = False
        '
        'ItalicsLbl
        '
        Me.ItalicsLbl.AutoSize = True
        Me.ItalicsLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItalicsLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItalicsLbl.Location = New System.Drawing.Point(221, 28)
        Me.ItalicsLbl.Name = "ItalicsLbl"
        Me.ItalicsLbl.Size = New System.Drawing.Size(12, 15)
        Me.ItalicsLbl.TabIndex = 7
        Me.ItalicsLbl.Text = "I"
        '
        'UnderLineLbl
        '
        Me.UnderLineLbl.AutoSize = True
        Me.UnderLineLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnderLineLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnderLineLbl.Location = New System.Drawing.Point(195, 28)
        Me.UnderLineLbl.Name = "UnderLineLbl"
        Me.UnderLineLbl.Size = New System.Drawing.Size(17, 15)
        Me.UnderLineLbl.TabIndex = 6
        Me.UnderLineLbl.Text = "U"
        '
        'BoldLbl
        '
        Me.BoldLbl.AutoSize = True
        Me.BoldLbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BoldLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoldLbl.Location = New System.Drawing.Point(173, 28)
        Me.BoldLbl.Name = "BoldLbl"
        Me.BoldLbl.Size = New System.Drawing.Size(17, 15)
        Me.BoldLbl.TabIndex = 5
        Me.BoldLbl.Text = "B"
        '
        'CloseLbl
        '
        Me.CloseLbl.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.CloseLbl.Image = My.Resources.Resources.x
        Me.CloseLbl.Location = New System.Drawing.Point(285, 1)
        Me.CloseLbl.Name = "CloseLbl"
        Me.CloseLbl.Size = New System.Drawing.Size(17, 16)
        Me.CloseLbl.TabIndex = 4
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(3, 52)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(295, 107)
        Me.TextBox1.TabIndex = 3
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(123, 25)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(43, 21)
        Me.ComboBox2.TabIndex = 2
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(3, 25)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'FontsLbl
        '
        Me.FontsLbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FontsLbl.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.FontsLbl.Location = New System.Drawing.Point(0, 0)
        Me.FontsLbl.Name = "FontsLbl"
        Me.FontsLbl.Size = New System.Drawing.Size(303, 18)
        Me.FontsLbl.TabIndex = 0
        Me.FontsLbl.Text = "Fonts"
        '
        'hsbPanRight
        '
        Me.hsbPanRight.Location = New System.Drawing.Point(29, 390)
        Me.hsbPanRight.Maximum = 50
        Me.hsbPanRight.Name = "hsbPanRight"
        Me.hsbPanRight.Size = New System.Drawing.Size(609, 19)
        Me.hsbPanRight.TabIndex = 5
        Me.hsbPanRight.TabStop = True
        '
        'vsbPanDown
        '
        Me.vsbPanDown.Location = New System.Drawing.Point(639, 90)
        Me.vsbPanDown.Name = "vsbPanDown"
        Me.vsbPanDown.Size = New System.Drawing.Size(19, 300)
        Me.vsbPanDown.TabIndex = 4
        Me.vsbPanDown.TabStop = True
        '
        'ValdeRix
        '
        Me.ValdeRix.DataSetName = "DataSet1"
        Me.ValdeRix.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'CalSchema
        '
        Me.CalSchema.DataSetName = "CalSchema"
        Me.CalSchema.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = My.Resources.Resources.Speaker
        Me.PictureBox2.Location = New System.Drawing.Point(25, 21)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 26
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.Speaker
        Me.PictureBox1.Location = New System.Drawing.Point(5, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
        '
        'MoveableFoodPlotToolStripMenuItem
        '
        Me.MoveableFoodPlotToolStripMenuItem.Image = My.Resources.Resources.FoodPlot
        Me.MoveableFoodPlotToolStripMenuItem.Name = "MoveableFoodPlotToolStripMenuItem"
        Me.MoveableFoodPlotToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.MoveableFoodPlotToolStripMenuItem.Text = "Moveable Food Plot"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(794, 413)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cmbFillType)
        Me.Controls.Add(Me.picTransPreview2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tbTransparency2)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.StandardToolBar)
        Me.Controls.Add(Me.picTransPreview)
        Me.Controls.Add(Me.vsbPanDown)
        Me.Controls.Add(Me.hsbPanRight)
        Me.Controls.Add(Me.picWorkspace)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtThickness)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbTransparency)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(358, 376)
        Me.Name = "frmMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "ValdeRixMapper"
        CType(Me.picWorkspace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.tbTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTransPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTransPreview2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbTransparency2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ValdeRix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalSchema, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class 'frmMain
