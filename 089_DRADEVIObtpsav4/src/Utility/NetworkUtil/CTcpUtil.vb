' Picks one IPv4 address of this machine by scanning the network adapters when
' GetLocalGatewayAndSubnet runs, and keeps it for the IPAddress property, so the property should
' be read only after that call. m_DefaultGateway holds the gateway of the adapter picked so far,
' which lets a later adapter that has a gateway displace an earlier pick that had none.
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Namespace Utility.NetworkUtil

    ''' <summary>
    ''' このPCのアドレス: 機器からの通知(DevRpt)の宛先として ReportInfo に入れる。
    ''' </summary>
    Public Class CTcpUtil

        ''' <summary>
        ''' Stays empty until GetLocalGatewayAndSubnet has run, and IPAddress returns it as it is.
        ''' </summary>
        Private m_IPAddress As String = ""
        Private m_DefaultGateway As String = ""

        ''' <summary>
        ''' 稼働中のネットワークアダプタから、デフォルトゲートウェイを持つもの(なければ最初のもの)の
        ''' IPv4 アドレスを取得する。アダプタがなければループバック。
        ''' </summary>
        Public Sub GetLocalGatewayAndSubnet()
            ' The loopback value survives when no running, non-loopback adapter offers an IPv4
            ' unicast address, including when the adapters have only IPv6 addresses.
            m_IPAddress = Net.IPAddress.Loopback.ToString()
            Dim found As Boolean = False
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If nic.OperationalStatus <> OperationalStatus.Up OrElse nic.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim props As IPInterfaceProperties = nic.GetIPProperties()
                Dim gateway As String = ""
                For Each gw As GatewayIPAddressInformation In props.GatewayAddresses
                    ' If an adapter lists several IPv4 gateways, the last one seen is kept.
                    If gw.Address.AddressFamily = AddressFamily.InterNetwork Then gateway = gw.Address.ToString()
                Next
                For Each addr As UnicastIPAddressInformation In props.UnicastAddresses
                    If addr.Address.AddressFamily <> AddressFamily.InterNetwork Then Continue For
                    ' Example: adapter A, with no gateway, is met first and its first IPv4 address
                    ' is kept. Adapter B, with a gateway, then replaces it. From then on the
                    ' non-empty m_DefaultGateway blocks any change, and a second address on A is
                    ' never taken because found is already True.
                    If Not found OrElse (m_DefaultGateway = "" AndAlso gateway <> "") Then
                        m_IPAddress = addr.Address.ToString()
                        m_DefaultGateway = gateway
                        found = True
                    End If
                Next
            Next
        End Sub

        Public ReadOnly Property IPAddress() As String
            Get
                Return m_IPAddress
            End Get
        End Property

    End Class

End Namespace
