Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter

Namespace Define.Objects.Address
    ''' <summary>
    ''' The definitions of an address entry's items that the plugin reads directly: the port of an
    ''' FTP destination.
    ''' </summary>
    Public Class CAbbr
        Public Property SendConfiguration() As New CSendConfiguration

        Public Class CSendConfiguration
            Public Property AddressInfo() As New CAddressInfo
        End Class

        Public Class CAddressInfo
            Public Property FtpServerMode() As New CFtpServerMode
        End Class

        Public Class CFtpServerMode
            Public Property PortNo() As New CDefineItem
        End Class
    End Class
End Namespace
