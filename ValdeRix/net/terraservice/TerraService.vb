Namespace net.terraservice

    ''' <summary>
    ''' Ns is the XML namespace of every type and request here and the prefix of each SOAPAction, as
    ''' in Ns &amp; "GetTile"; changing it changes every message sent and which response elements
    ''' are recognized.
    ''' </summary>
    Friend Module TerraNs
        Friend Const Ns As String = "http://terraserver-usa.com/terraserver/"
    End Module

    '''<summary>The map tile service client: the four calls Getmap makes.</summary>
    <System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="TerraServiceSoap", [Namespace]:=Ns)> _
    Public Class TerraService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New()
            ' Calls go to whatever address this setting holds when the client is made; setting Url
            ' on an instance afterwards redirects only that instance.
            Me.Url = My.MySettings.Default.ValdeRix_net_terraservice_TerraService
        End Sub

        ''' <summary>
        ''' Wrapped literal style makes the request one element named after the method, with a child
        ''' per parameter named by the parameter, so renaming a parameter changes what the service
        ''' receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute(Ns & "GetPlaceFacts", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPlaceFacts(ByVal place As Place) As PlaceFacts
            ' Invoke returns the response's values as an object array with the return value first;
            ' CType gives it the declared type and throws InvalidCastException if it is of another
            ' type.
            Return CType(Me.Invoke("GetPlaceFacts", New Object() {place})(0), PlaceFacts)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute(Ns & "GetAreaFromPt", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAreaFromPt(ByVal center As LonLatPt, ByVal theme As Theme, ByVal scale As Scale, ByVal displayPixWidth As Integer, ByVal displayPixHeight As Integer) As AreaBoundingBox
            ' The array has to follow the parameter list, because Invoke pairs values with
            ' parameters by position: center goes first, scale third and displayPixHeight fifth.
            Return CType(Me.Invoke("GetAreaFromPt", New Object() {center, theme, scale, displayPixWidth, displayPixHeight})(0), AreaBoundingBox)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute(Ns & "GetAreaFromTileId", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAreaFromTileId(ByVal id As TileId, ByVal displayPixWidth As Integer, ByVal displayPixHeight As Integer) As AreaBoundingBox
            Return CType(Me.Invoke("GetAreaFromTileId", New Object() {id, displayPixWidth, displayPixHeight})(0), AreaBoundingBox)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute(Ns & "GetTile", RequestNamespace:=Ns, ResponseNamespace:=Ns, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetTile(ByVal id As TileId) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The DataType on the return type makes the element base64 text, so the serializer
            ' hands back the decoded bytes.
            Return CType(Me.Invoke("GetTile", New Object() {id})(0), Byte())
        End Function
    End Class

    ''' <summary>
    ''' XmlSerializer writes and reads each public field as an element of the field's name in Ns;
    ''' response elements with no matching field are passed over.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class Place
        Public City As String
        Public State As String
        Public Country As String
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class LonLatPt
        Public Lon As Double
        Public Lat As Double
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class PlaceFacts
        Public Center As LonLatPt
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class TileId
        Public Theme As Theme
        Public Scale As Scale
        Public Scene As Integer
        Public X As Integer
        Public Y As Integer
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class TileMeta
        Public Id As TileId
        Public Center As LonLatPt
    End Class

    '''<summary>A pixel offset into a tile, from its top left: Point.Lon across, Point.Lat down.</summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class LonLatPtOffset
        Public Point As LonLatPt
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class AreaCoordinate
        Public TileMeta As TileMeta
        Public Offset As LonLatPtOffset
    End Class

    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Class AreaBoundingBox
        Public NorthWest As AreaCoordinate
        Public NorthEast As AreaCoordinate
        Public SouthWest As AreaCoordinate
        Public Center As AreaCoordinate
    End Class

    '''<summary>Metres per pixel, doubling with each step; the order of Getmap.Scales.</summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:=Ns)> _
    Public Enum Scale
        ''' <summary>
        ''' The serializer sends a Scale as its member name, so renaming a member changes the
        ''' request; the ordinals run from 0 to 24, Scale1mm being 0 and Scale1m 10, so inserting or
        ''' moving a member shifts every later ordinal.
        ''' </summary>
        Scale1mm
        Scale2mm
        Scale4mm
        Scale8mm
        Scale16mm
        Scale32mm
        Scale63mm
        Scale125mm
        Scale250mm
        Scale500mm
        Scale1m
        Scale2m
        Scale4m
        Scale8m
        Scale16m
        Scale32m
        Scale64m
        Scale128m
        Scale256m
        Scale512m
        Scale1km
        Scale2km
        Scale4km
        Scale8km
        Scale16km
    End Enum

End Namespace
