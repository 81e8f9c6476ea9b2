Namespace Define.Objects.Auth
    ''' <summary>
    ''' The definitions of a user's items that the plugin reads directly: the print limits
    ''' (total, colour, black and white) and the box limit.
    ''' </summary>
    Public Class CAuthUserSetting
        Public Property TotalPrint() As New CPrintLimit
        Public Property ColorPrint() As New CPrintLimit
        Public Property BwPrint() As New CPrintLimit
        Public Property BoxNumberLimit() As New CPrintLimit
    End Class
End Namespace
