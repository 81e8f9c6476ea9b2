
Namespace Define.Objects.Auth
    ''' <summary>The definition of one output limit: the limit value.</summary>
    Public Class CLimitDefine
        Public Property Limit() As New CDefineItem
    End Class

    ''' <summary>The definitions of a track's password, information, output and box limits.</summary>
    Public Class CTrackSetting
        Public Property TrackPassword() As New CDefineItem
        Public Property TrackInfo() As New CDefineItem
        Public Property TotalPrint() As New CLimitDefine
        Public Property ColorPrint() As New CLimitDefine
        Public Property BwPrint() As New CLimitDefine
        Public Property BoxNumberLimit() As New CLimitDefine
    End Class

    ''' <summary>The definitions of a user's password, mail address, output and box limits.</summary>
    Public Class CAuthUserSetting
        Public Property Password() As New CDefineItem
        Public Property Address() As New CDefineItem
        Public Property TotalPrint() As New CLimitDefine
        Public Property ColorPrint() As New CLimitDefine
        Public Property BwPrint() As New CLimitDefine
        Public Property BoxNumberLimit() As New CLimitDefine
    End Class
End Namespace
