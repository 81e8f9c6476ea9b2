Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' A WebDAV destination (bulk maintenance, 004, edits it): the server, folder, login, port,
    ''' and whether it goes over the proxy or SSL (On/Off).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CWebDavMode
        Public Property User() As String
        Public Property Password() As String
        Public Property Folder() As String
        Public Property Address() As String
        Public Property PortNo() As String
        Public Property Proxy() As String
        Public Property Ssl() As String

        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                Return Proxy = "On"
            End Get
            Set(ByVal value As Boolean)
                Proxy = If(value, "On", "Off")
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                Return Ssl = "On"
            End Get
            Set(ByVal value As Boolean)
                Ssl = If(value, "On", "Off")
            End Set
        End Property

        Public Function Copy() As CWebDavMode
            Return CType(MemberwiseClone(), CWebDavMode)
        End Function
    End Class

    ''' <summary>
    ''' An IP fax (T.38) destination: its line, how it is sent, and the direct (address and port)
    ''' or SIP server (user name) way of reaching it.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIPFaxT38Mode
        Public Property LineSetting() As String
        Public Property TransmissionMethod() As String
        Public Property ConnectionMode() As String
        Public Property DirectMethod() As New CIPFaxT38Direct
        Public Property SipServerMethod() As New CIPFaxT38SipServer

        Public Function Copy() As CIPFaxT38Mode
            Return New CIPFaxT38Mode With {.LineSetting = LineSetting, .TransmissionMethod = TransmissionMethod, .ConnectionMode = ConnectionMode, _
                .DirectMethod = New CIPFaxT38Direct With {.IPAddressURI = DirectMethod.IPAddressURI, .PortNumber = DirectMethod.PortNumber}, _
                .SipServerMethod = New CIPFaxT38SipServer With {.SipUserName = SipServerMethod.SipUserName}}
        End Function
    End Class

    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIPFaxT38Direct
        Public Property IPAddressURI() As String
        Public Property PortNumber() As String
    End Class

    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIPFaxT38SipServer
        Public Property SipUserName() As String
    End Class
End Namespace
