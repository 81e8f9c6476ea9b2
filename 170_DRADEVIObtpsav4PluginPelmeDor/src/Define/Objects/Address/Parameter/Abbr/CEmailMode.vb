Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter

Namespace Define.Objects.Address.Parameter.Abbr
    ''' <summary>The definitions of an e-mail destination's items: its address.</summary>
    Public Class CEmailMode
        Public Property ToInfo() As New CDefineItem
    End Class
End Namespace
