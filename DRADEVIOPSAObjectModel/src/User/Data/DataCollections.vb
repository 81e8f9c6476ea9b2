Namespace User.Data

    ''' <summary>User authentication entries in slot order.</summary>
    Public Class UserInfoDataCollection
        Inherits Common.CDataCollection(Of Info.UserInfo)
    End Class

    ''' <summary>Account track entries in slot order.</summary>
    Public Class TrackInfoDataCollection
        Inherits Common.CDataCollection(Of Info.TrackInfo)
    End Class

End Namespace
