Namespace Define.Objects.Auth
    ''' <summary>
    ''' The definitions of a user's items that the plugin reads directly: the password, the mail
    ''' address, the print limits (total, colour, black and white) and the box limit.
    ''' </summary>
    Public Class CAuthUserSetting
        Public Property Password() As New CDefineItem
        Public Property Address() As New CDefineItem
        Public Property TotalPrint() As New CPrintLimit
        Public Property ColorPrint() As New CPrintLimit
        Public Property BwPrint() As New CPrintLimit
        Public Property BoxNumberLimit() As New CPrintLimit
    End Class
End Namespace
