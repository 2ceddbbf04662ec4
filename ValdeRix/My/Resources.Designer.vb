Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's images: blank placeholders in Resources\ beside the project.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ValdeRix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Acorn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Acorn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowDown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDown", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowLeft() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowLeft", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowNorthEast() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowNorthEast", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowNorthwest() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowNorthwest", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowRight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowRight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowRightFLASHED() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowRightFLASHED", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowSouthEast() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowSouthEast", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowSouthWest() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowSouthWest", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrowup() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrowup", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BoxStand() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BoxStand", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Camera() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Camera", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Circle() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Circle", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CircleFilled() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CircleFilled", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeerAntler() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeerAntler", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DefaultMap() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DefaultMap", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Doe() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Doe", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Driver() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Driver", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Easttowest() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Easttowest", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Eraser() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Eraser", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FoodPlot() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FoodPlot", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LadderStand() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LadderStand", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Line() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Line", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NoImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NoImage", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NorthEasttoSouthWest() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NorthEasttoSouthWest", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NorthWesttoSouthEast() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NorthWesttoSouthEast", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NorthtoWest() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NorthtoWest", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pencil() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pencil", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RotateLft() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RotateLft", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RotateRt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RotateRt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Rub() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rub", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Scrape() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Scrape", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Speaker() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Speaker", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Square() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Square", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SquareFilled() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SquareFilled", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stander() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Stander", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Text() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Text", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Undo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Undo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _New() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_New", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property beddown() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("beddown", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property checkerboard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("checkerboard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property feeder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("feeder", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
