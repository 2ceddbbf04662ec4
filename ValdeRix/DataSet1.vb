''' <summary>
''' The program's data, kept in ValdeRix.xml beside the exe. Every table is keyed by an
''' auto-increment oID; columns stand at the positions the code writes them by index.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class DataSet1
    Inherits DataSet

    ''' <summary>
    ''' SyncoID holds the club's oID for the location. ClubSync finds local rows by it when it pulls
    ''' harvest records and sightings, and 0 marks a location that is not yet linked.
    ''' </summary>
    Public ReadOnly Location As KeyedTable = AddTable(Me, "Location", "Name", "City", "State", "Zip", "County", "LastAccessed", "SyncoID:Int32", "Longitude:Double", "Latitude:Double")
    Public ReadOnly FormLocation As KeyedTable = AddTable(Me, "FormLocation", "FormName", "X:Int32", "Y:Int32", "Width:Int32", "Height:Int32")
    Public ReadOnly Maps As KeyedTable = AddTable(Me, "Maps", "MapName", "Saved", "PanDown:Int32", "PanRight:Int32")
    Public ReadOnly MapLabels As KeyedTable = AddTable(Me, "MapLabels", "Maps_oID:Int32", "Name", "locX:Int32", "locY:Int32", "Text", "Tag", "Font_Size:Single", "Font_Name", "Font_Color", "Font_Italic:Boolean", "Font_Bold:Boolean", "Font_Underline:Boolean")
    Public ReadOnly MapPictures As KeyedTable = AddTable(Me, "MapPictures", "Maps_oID:Int32", "Pict_Name", "Name", "Tag", "locX:Int32", "locY:Int32")
    ''' <summary>
    ''' Location_oID points at Location.oID. sightingsfetch treats a row with the same Location_oID
    ''' and DateInfo as already present and does not add it again.
    ''' </summary>
    Public ReadOnly SightCond As KeyedTable = AddTable(Me, "SightCond", "Location_oID:Int32", "Date", "DateInfo", "Time:DateTime", "Cond5", "Cond6", "Cond7", "Cond8", "Cond9", "Cond10", "Cond11", "Cond12", "Cond13", "Cond14", "Cond15", "Cond16", "Cond17", "Cond18", "Cond19", "Cond20", "Cond21", "Cond22", "Cond23", "Cond24", "Score")
    Public ReadOnly Sightings As KeyedTable = AddTable(Me, "Sightings", "SightCond_oID:Int32", "Location_oID:Int32", "Date", "Time:DateTime", "Quantity", "Type", "Activity")
    ''' <summary>
    ''' button2sync copies into this table every column the club's table also has, except oID, then
    ''' sets Location_oID and SyncoID itself. LastAccessed is text, read as 1/1/1900 when it is not
    ''' a date.
    ''' </summary>
    Public ReadOnly tblHarvestData As KeyedTable = AddTable(Me, "tblHarvestData", "Location_oID:Int32", "Date", "DateInfo", "Time", "Type", "Age", "LiveWeight", "DressWeight", "Weapon", "Lactation", "BodyCond", "KidneyFatIndex", "BoneMarrowColor", "Comments", "ScoreClub", "ScoreType", "TipSpread", "GreatestSpread", "InsideSpread", "LTotPoint", "RTotPoint", _
        "LAbPoint1", "RAbPoint1", "LAbPoint2", "RAbPoint2", "LAbPoint3", "RAbPoint3", "LAbPoint4", "RAbPoint4", "LAbPoint5", "RAbPoint5", "LAbPoint6", "RAbPoint6", "LAbPoint7", "RAbPoint7", "LAbPoint8", "RAbPoint8", "LAbPoint9", "RAbPoint9", "LAbPoint10", "RAbPoint10", "LAbPoint11", "RAbPoint11", _
        "LMainBeam", "RMainBeam", "LG1", "RG1", "LG2", "RG2", "LG3", "RG3", "LG4", "RG4", "LG5", "RG5", "LG6", "RG6", "LG7", "RG7", "LH1", "RH1", "LH2", "RH2", "LH3", "RH3", "LH4", "RH4", "Score", "File", "SyncoID:Int32", "LastAccessed")
    Public ReadOnly tblCalFile As KeyedTable = AddTable(Me, "tblCalFile", "File")
    ' Column 0 is the picture folder, so the key comes last here.
    Public ReadOnly tblStaticInfo As KeyedTable = AddTable(Me, "tblStaticInfo", "-PhotoFolder", "View:Int32", "ViewSize:Int32", "UseroID:Int32")
    ''' <summary>
    ''' CluboID signs in with the User and Password of row 0 only, and shows the Login dialog when
    ''' this table is empty.
    ''' </summary>
    Public ReadOnly tblUsers As KeyedTable = AddTable(Me, "tblUsers", "User", "Password")

    Public Sub New()
        DataSetName = "DataSet1"
    End Sub

    ''' <summary>
    ''' Adds a table keyed by oID (first, or last where the first column is marked "-"); a column
    ''' is "Name" (text) or "Name:Type"; SyncoID starts at 0, the mark of a row not yet synced.
    ''' </summary>
    Friend Shared Function AddTable(ByVal data As DataSet, ByVal name As String, ByVal ParamArray columns() As String) As KeyedTable
        Dim table As New KeyedTable
        table.TableName = name
        Dim key As New DataColumn("oID", GetType(Integer))
        key.AutoIncrement = True
        key.AutoIncrementSeed = 1
        ' For example, tblStaticInfo's first entry is "-PhotoFolder", so the key is skipped here
        ' and added after UseroID, where it lands at index 4.
        If Not columns(0).StartsWith("-") Then table.Columns.Add(key)
        For Each c As String In columns
            ' "SyncoID:Int32" splits into SyncoID and Int32, which is looked up as System.Int32,
            ' so the type part must be a simple System type name such as Double or Boolean. A name
            ' without a colon gives a String column.
            Dim parts() As String = c.TrimStart("-"c).Split(":"c)
            Dim column As DataColumn = table.Columns.Add(parts(0), If(parts.Length > 1, Type.GetType("System." & parts(1)), GetType(String)))
            If parts(0) = "SyncoID" Then column.DefaultValue = 0
        Next
        If columns(0).StartsWith("-") Then table.Columns.Add(key)
        ' Rows.Find and FindByoID search this primary key, and they throw without it.
        table.PrimaryKey = New DataColumn() {key}
        data.Tables.Add(table)
        Return table
    End Function

    Public Class KeyedTable
        Inherits DataTable

        ''' <summary>
        ''' Returns Nothing when no row has that oID.
        ''' </summary>
        Public Function FindByoID(ByVal oID As Integer) As DataRow
            Return Rows.Find(oID)
        End Function
    End Class
End Class
