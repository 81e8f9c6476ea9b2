Namespace Tigris.Auth.Data

    ''' <summary>Tigris user accounts in slot order.</summary>
    Public Class CUserDataCollection
        Inherits Global.DRADEVIO.PSA.Common.CDataCollection(Of Info.CUserInfo)
    End Class

    ''' <summary>Tigris account tracks in slot order.</summary>
    Public Class CTrackDataCollection
        Inherits Global.DRADEVIO.PSA.Common.CDataCollection(Of Info.CTrackInfo)
    End Class

End Namespace
