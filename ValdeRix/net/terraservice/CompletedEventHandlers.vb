Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace net.terraservice
    
    ''' <summary>
    ''' Each delegate here fixes the signature of one completion callback: the handler receives the
    ''' object that raised the event as sender, and an argument object whose type is specific to one
    ''' operation. The attribute marks the declaration as produced by the System.Web.Services code
    ''' generator.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetThemeCompletedEventHandler(ByVal sender As Object, ByVal e As GetThemeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetAreaFromRectCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaFromRectCompletedEventArgs)
    
    ''' <summary>
    ''' The e parameter is typed to ConvertPlaceToLonLatPtCompletedEventArgs, so whatever code
    ''' raises this event must pass an instance of exactly that class or one derived from it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ConvertPlaceToLonLatPtCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertPlaceToLonLatPtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPlaceListCompletedEventHandler(ByVal sender As Object, ByVal e As GetPlaceListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPlaceListInRectCompletedEventHandler(ByVal sender As Object, ByVal e As GetPlaceListInRectCompletedEventArgs)
    
    ''' <summary>
    ''' Tile and place-list completions use separate delegate types even though their signatures
    ''' differ only in e, so each event gets a distinct, strongly typed handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetTileCompletedEventHandler(ByVal sender As Object, ByVal e As GetTileCompletedEventArgs)
    
    ''' <summary>
    ''' The conversion in each direction has its own delegate, here and for ConvertLonLatPtToUtmPt
    ''' further down, so a handler is subscribed separately for each direction.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ConvertUtmPtToLonLatPtCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertUtmPtToLonLatPtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub CountPlacesInRectCompletedEventHandler(ByVal sender As Object, ByVal e As CountPlacesInRectCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetPlaceFactsCompletedEventHandler(ByVal sender As Object, ByVal e As GetPlaceFactsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ConvertLonLatPtToUtmPtCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertLonLatPtToUtmPtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetAreaFromTileIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaFromTileIdCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers for this and the other events run only when code that holds an instance of the
    ''' delegate invokes it; declaring the type alone neither subscribes nor calls anything.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ConvertLonLatPtToNearestPlaceCompletedEventHandler(ByVal sender As Object, ByVal e As ConvertLonLatPtToNearestPlaceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetAreaFromPtCompletedEventHandler(ByVal sender As Object, ByVal e As GetAreaFromPtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetLatLonMetricsCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatLonMetricsCompletedEventArgs)
    
    ''' <summary>
    ''' All delegates in this namespace share the (sender, e) shape of the standard event pattern
    ''' and return nothing, so results reach the caller only through e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetTileMetaFromLonLatPtCompletedEventHandler(ByVal sender As Object, ByVal e As GetTileMetaFromLonLatPtCompletedEventArgs)
    
End Namespace
