' Declares the state of the main Windows Forms window. It holds a hosted Windows Media Player
' control and flags, eighteen ArrayList fields and a set of public integer counters. It also holds
' dialog results, toolbar layout constants, drawing coordinates, and the menus, toolbars, picture
' boxes, track bars, dialogs and timer of the form. Every control field is declared WithEvents, so
' any method in the class can bind to its events with a Handles clause. Only declarations appear;
' each field starts at its type's default until assigned.
Imports System
Imports System.Data.SqlClient
Imports System.Threading
Imports System.EventArgs
Imports System.Object
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports System.Drawing
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms.Form
Imports Microsoft.Reporting.WinForms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both flags start as False because Boolean fields default to False, so any code that reads
    ''' them before setting them sees False.
    ''' </summary>
    Private play As Boolean
    Private play2 As Boolean
    ''' <summary>
    ''' Hosts Windows Media Player as an ActiveX control. The field is Nothing until the control is
    ''' created and assigned, so touching it earlier throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents WinMP As AxWMPLib.AxWindowsMediaPlayer
    Public MapImg As String
    ''' <summary>
    ''' Typed as Object, so member calls on it are late bound and resolved at run time; a wrong
    ''' member name fails only when that call runs.
    ''' </summary>
    Public Cal As Object

#Region " Pictures "
    Private Msg As String
    ''' <summary>
    ''' None of these ArrayList fields is created here, so each stays Nothing until a New ArrayList
    ''' is assigned; calling Add on one before that throws.
    ''' </summary>
    Private blah As ArrayList
    Private pict As ArrayList
    Private Pict2 As ArrayList
    Private Pict3 As ArrayList
    Private pict4 As ArrayList
    Private pict5 As ArrayList
    Private Pict6 As ArrayList
    Private Pict7 As ArrayList
    Private Pict8 As ArrayList
    Private Pict9 As ArrayList
    Private Pict10 As ArrayList
    Private Pict11 As ArrayList
    Private Pict12 As ArrayList
    Private Pict13 As ArrayList
    Private Pict14 As ArrayList
    Private Pict15 As ArrayList
    Private Pict16 As ArrayList
    Private Pict17 As ArrayList

    Public L As Integer
    Public I As Integer
    Public D As Integer
    Public F As Integer
    Public K As Integer
    Public N As Integer
    Public O As Integer
    Public P As Integer
    Public Q As Integer
    Public R As Integer
    Public S As Integer
    Public T As Integer
    Public U As Integer
    Public V As Integer
    Public W As Integer
    Public A As Integer
    Public B As Integer
    Public Z As Integer
#End Region


    ''' <summary>
    ''' DialogResult fields start at None. MsgBoxResult has no member with value zero, so MBR holds
    ''' an unnamed value until a MsgBox result is stored in it.
    ''' </summary>
    Private CDR As DialogResult
    Private NDR As DialogResult
    Private MBR As MsgBoxResult
    Private UseDefaultImage As Boolean

    ''' <summary>
    ''' These constants are fixed at compile time; changing one changes every place the class uses
    ''' it, with no run-time override.
    ''' </summary>
    Private Const StandardBarHeight As Integer = 40
    Private Const OptionBarHeight As Integer = 86
    Private Const ToolBarWidth As Integer = 34

    ''' <summary>
    ''' A Long counter gives a range up to about 9.2 quintillion, so ordinary incrementing will not
    ''' overflow it the way an Integer would after about 2.1 billion steps.
    ''' </summary>
    Private FrameCounter As Long
    Private ClearViewport As Boolean

    ''' <summary>
    ''' These four Long fields are declared together and each starts at zero. Assigning them to
    ''' Integer properties such as a Point's X needs a narrowing conversion, which throws
    ''' OverflowException if a value exceeds Integer range.
    ''' </summary>
    Private X1 As Long, Y1 As Long, X2 As Long, Y2 As Long
    ''' <summary>
    ''' These coordinates are Public, so code outside the form can read and change them, and nothing
    ''' in this class guards their values.
    ''' </summary>
    Public x As Integer, y As Integer, px As Integer, py As Integer, rightclickX As Integer, rightclickY As Integer
    Private M As Integer, LabelM As Integer
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ItalicsLbl As System.Windows.Forms.Label
    Friend WithEvents UnderLineLbl As System.Windows.Forms.Label
    Friend WithEvents BoldLbl As System.Windows.Forms.Label
    Friend WithEvents CloseLbl As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents FontsLbl As System.Windows.Forms.Label
    Friend WithEvents hsbPanRight As System.Windows.Forms.HScrollBar
    Friend WithEvents vsbPanDown As System.Windows.Forms.VScrollBar
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Holds a typed DataSet instance. Like the other WithEvents fields, it is Nothing until
    ''' assigned.
    ''' </summary>
    Friend WithEvents ValdeRix As ValdeRix.DataSet1
    Friend WithEvents Picture2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CalSchema As ValdeRix.CalSchema
    ' Holds which toolbar tool user currently has selected
    Private SelectedTool As Tools
    Friend WithEvents RubToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScrapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BedDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveableTrailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveableTrailToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveableTrailToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveableTrailToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoxStandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LadderStandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NaturalFoodSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeederToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TrailCamToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DriverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StanderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveableFoodPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem



#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' An IContainer gives one place to collect components so that they can be disposed together.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents picWorkspace As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeparator01 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeparator02 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TrackBar value always stays within its Minimum and Maximum, so code reading it gets a
    ''' number in that range without further checks.
    ''' </summary>
    Friend WithEvents tbTransparency As System.Windows.Forms.TrackBar
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCalendar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClubSync As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHarvestReport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnimalAnalyzer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuJWLsite As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPhoto As System.Windows.Forms.MenuItem
    Friend WithEvents picTransPreview As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Two separate ToolBar fields exist, StandardToolBar and ToolBar. Buttons declared above
    ''' belong to whichever bar they are added to, so a button's Click comes through that bar's
    ''' ButtonClick event.
    ''' </summary>
    Friend WithEvents StandardToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents picTransPreview2 As System.Windows.Forms.PictureBox
    Friend WithEvents tbTransparency2 As System.Windows.Forms.TrackBar
    Friend WithEvents cmbFillType As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly. A Tick never overlaps another Tick, but a slow handler delays the ones after it.
    ''' </summary>
    Friend WithEvents WorkspaceDisplayTimer As System.Windows.Forms.Timer
#End Region

End Class
