''' <summary>
''' The calendar notes: table tbldata, one row a note, Date as yyyyMMdd text.
''' </summary>
<System.ComponentModel.DesignerCategory("code")>
Public Class CalSchema
    Inherits DataSet

    Public ReadOnly tbldata As DataSet1.KeyedTable = DataSet1.AddTable(Me, "tbldata", "Date", "Text")

    Public Sub New()
        DataSetName = "CalSchema"
    End Sub
End Class
