Namespace net.terraservice

    ' The event args the given delegates name; no call raises them.

    Public Class ConvertLonLatPtToNearestPlaceCompletedEventArgs
    End Class

    ''' <summary>
    ''' Holds no members, like each class beside it, so an instance handed to a handler carries no
    ''' result, error or state to read.
    ''' </summary>
    Public Class ConvertLonLatPtToUtmPtCompletedEventArgs
    End Class

    Public Class ConvertPlaceToLonLatPtCompletedEventArgs
    End Class

    Public Class ConvertUtmPtToLonLatPtCompletedEventArgs
    End Class

    Public Class CountPlacesInRectCompletedEventArgs
    End Class

    Public Class GetAreaFromPtCompletedEventArgs
    End Class

    Public Class GetAreaFromRectCompletedEventArgs
    End Class

    Public Class GetAreaFromTileIdCompletedEventArgs
    End Class

    Public Class GetLatLonMetricsCompletedEventArgs
    End Class

    Public Class GetPlaceFactsCompletedEventArgs
    End Class

    Public Class GetPlaceListCompletedEventArgs
    End Class

    Public Class GetPlaceListInRectCompletedEventArgs
    End Class

    Public Class GetThemeCompletedEventArgs
    End Class

    Public Class GetTileCompletedEventArgs
    End Class

    Public Class GetTileMetaFromLonLatPtCompletedEventArgs
    End Class

    ''' <summary>
    ''' Renaming any of these classes changes the type a delegate naming it expects, so each name
    ''' here has to match the delegate that uses it.
    ''' </summary>
    Public Class GetTileMetaFromTileIdCompletedEventArgs
    End Class

End Namespace
