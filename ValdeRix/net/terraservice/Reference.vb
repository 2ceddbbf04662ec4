' Declares the XML-serializable types that a SOAP web-service client for map imagery sends and
' receives: a callback delegate for an asynchronous tile-metadata request, and three enumerations.
' ProjectionType and Theme each hold a single choice. Themes is a flag set whose members are
' distinct powers of two, so several themes can be combined, e.g. Photo Or Relief gives 5. Each
' enum is mapped to an XML type in the service's own namespace.
Option Strict On
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.terraservice
    
    ''' <summary>
    ''' A handler for the finished tile-metadata request must match this signature, where e carries
    ''' the call's outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetTileMetaFromTileIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetTileMetaFromTileIdCompletedEventArgs)
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://terraserver-usa.com/terraserver/")>  _
    Public Enum ProjectionType
        
        '''<remarks/>
        Geographic
        
        '''<remarks/>
        UtmNad27
        
        '''<remarks/>
        UtmNad83
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://terraserver-usa.com/terraserver/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42")>  _
    Public Enum Theme
        
        '''<remarks/>
        Photo
        
        '''<remarks/>
        Topo
        
        '''<remarks/>
        Relief
    End Enum
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.FlagsAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://terraserver-usa.com/terraserver/")>  _
    Public Enum Themes
        
        '''<remarks/>
        Photo = 1
        
        '''<remarks/>
        Topo = 2
        
        '''<remarks/>
        Relief = 4
    End Enum
    
End Namespace
