Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.Auth
    ''' <summary>
    ''' The definitions of a track's items that the plugin reads directly: the password, the
    ''' information, the print limits (total, colour, black and white) and the box limit.
    ''' </summary>
    Public Class CTrackSetting
        Public Property TrackPassword() As New CDefineItem
        Public Property TrackInfo() As New CDefineItem
        Public Property TotalPrint() As New CPrintLimit
        Public Property ColorPrint() As New CPrintLimit
        Public Property BwPrint() As New CPrintLimit
        Public Property BoxNumberLimit() As New CPrintLimit
    End Class

    ''' <summary>The definition of one print limit.</summary>
    Public Class CPrintLimit
        Public Property Limit() As New CDefineItem
    End Class
End Namespace
