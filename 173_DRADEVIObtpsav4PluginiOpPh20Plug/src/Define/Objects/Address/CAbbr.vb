' Plug-ins 038, 169, 170, 171, 172, 174, 176 and 037 compile this file too.
#If GARTALIA Then
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.Defines.Parameter
#End If

Namespace Define.Objects.Address
    ''' <summary>
    ''' The definitions of an address entry's items that the plugin reads directly: those of each
    ''' destination page.
    ''' </summary>
    Public Class CAbbr
        Public Property SendConfiguration() As New CSendConfiguration

        Public Class CSendConfiguration
            Public Property AddressInfo() As New CAddressInfo
        End Class

        Public Class CAddressInfo
            Public Property FtpServerMode() As New CFtpServerMode
            Public Property EmailMode() As New Parameter.Abbr.CEmailMode
            Public Property IfaxMode() As New Parameter.Abbr.CIfaxMode
            Public Property FaxMode() As New CFaxMode
            Public Property SipFaxMode() As New CFaxMode
            Public Property SmbMode() As New CServerMode
            Public Property WebDavMode() As New CServerMode
            Public Property IPAddressFaxMode() As New CServerMode
            Public Property BoxMode() As New CBoxMode
        End Class

        Public Class CFtpServerMode
            Inherits CServerMode
            Public Property Address() As New CDefineItem
        End Class

        ''' <summary>A server destination: host, port, folder, user and password.</summary>
        Public Class CServerMode
            Public Property Host() As New CDefineItem
            Public Property PortNo() As New CDefineItem
            Public Property Folder() As New CDefineItem
            Public Property User() As New CDefineItem
            Public Property Password() As New CDefineItem
        End Class

        Public Class CFaxMode
            Public Property PhoneNumber() As New CDefineItem
        End Class

        Public Class CBoxMode
            Public Property BoxID() As New CDefineItem
        End Class
    End Class

    ''' <summary>The definitions of a program key's own items.</summary>
    Public Class CProgramKey
        Public Property Name() As New CDefineItem
    End Class
End Namespace
