Namespace Define.Objects.Address.Parameter.Abbr
    ''' <summary>The definition of a fax destination's number, as 035's fax page reads it.</summary>
    Public Class CFaxMode
        Public Property PhoneNumber() As New CDefineItem
    End Class
End Namespace
