''' <summary>The mapper's drawing tools.</summary>
Public Enum Tools
    Line
    Rec
    RecFilled
    Oval
    OvalFilled
    Draw
    Erase1
End Enum
