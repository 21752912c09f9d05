Namespace Global.com.sap.bi.et.wad.wadconst

    ''' <summary>
    ''' A pane that its host shows, hides and docks: whether the user sees it now, and whether it
    ''' is meant to be seen once the host lays it out again.
    ''' </summary>
    Public Interface IWADPane
        Property UserVisible() As Boolean
        Property IntendedFutureVisibility() As Boolean
        Event IntendedVisibilityChanged(ByVal FutureVisibility As Boolean)
    End Interface

End Namespace
