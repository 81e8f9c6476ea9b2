' Finds this machine's Ethernet adapter and records its address, mask, gateway, MAC address and
' interface index in public fields. Init must run before those fields are read. It checks every
' adapter and keeps the qualifying one with the lowest interface index. An adapter qualifies
' through its IPv4 properties when it has an IPv4 unicast address, or through its IPv6 properties
' when reading the IPv4 properties fails. If no adapter qualifies, the fields keep their earlier
' values, which are the type defaults on a new instance. Errors are logged and never passed to the
' caller.
Imports System.Net
Imports System.Net.NetworkInformation
Imports DRADEVIO.bt.psda.Core.Library.Logger

''' <summary>
''' ローカル端末IP情報
''' </summary>
Public Class CLocalIpInfo

    ''' <summary>
    ''' デバイスインデックス
    ''' </summary>
    Public DeviceIndex As Integer
    ''' <summary>
    ''' IPアドレス
    ''' </summary>
    Public IPAddress As String
    ''' <summary>
    ''' サブネットマスク
    ''' </summary>
    Public Subnet As String
    ''' <summary>
    ''' ゲートウェイアドレス
    ''' </summary>
    Public Gateway As String
    ''' <summary>
    ''' MACアドレス
    ''' </summary>
    Public MACAddress As String

    ''' <summary>
    ''' This is compared with the upper-cased enum name, so only NetworkInterfaceType.Ethernet
    ''' matches. "GIGABITETHERNET", "FASTETHERNETT" and wireless types all fail the comparison.
    ''' </summary>
    Private Const TYPE_ETHER As String = "ETHERNET"


    ''' <summary>
    ''' ローカル端末のIP情報の初期化を行う
    ''' </summary>
    Public Sub Init()
        ' An exception that reaches this outer handler ends the scan of the remaining adapters.
        ' Fields set from an earlier adapter are kept.
        Try
            ' Starting at Integer.MaxValue means the first qualifying adapter is always taken. A
            ' later adapter replaces it only with a strictly smaller index: with indexes 12 and
            ' then 7, adapter 7 wins, and on a tie the first one stays.
            Dim CurrentDeviceIndex As Integer = Integer.MaxValue
            Dim adapters() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
            CLogger.WriteLog("CLocalIpInfo Init() adapters.Length : " + adapters.Length.ToString())
            For Each adapter As NetworkInterface In adapters
                CLogger.WriteLog("CLocalIpInfo Init() adapter.Description : " + adapter.Description)
                CLogger.WriteLog("CLocalIpInfo Init() adapter.Name : " + adapter.Name)
                CLogger.WriteLog("CLocalIpInfo Init() adapter.Id : " + adapter.Id)
                ' Concatenating with & writes the enum's numeric value here, while the test below
                ' compares its name.
                CLogger.WriteLog("CLocalIpInfo Init() adapter.NetworkInterfaceType : " & adapter.NetworkInterfaceType)
                If TYPE_ETHER.Equals(adapter.NetworkInterfaceType.ToString().ToUpper) Then
                    'IP情報を取得する
                    'IPインターフェイスのプロパティ情報を保持するオブジェクトを取得する
                    Dim properties As IPInterfaceProperties = adapter.GetIPProperties

                    CLogger.WriteLog("CLocalIpInfo Init() properties.AnycastAddresses.Count.ToString : " + properties.AnycastAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.DhcpServerAddresses.Count.ToString : " + properties.DhcpServerAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.DnsAddresses.Count.ToString : " + properties.DnsAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.DnsSuffix : " + properties.DnsSuffix)
                    CLogger.WriteLog("CLocalIpInfo Init() properties.GatewayAddresses.Count.ToString : " + properties.GatewayAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.IsDnsEnabled.ToString : " + properties.IsDnsEnabled.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.IsDynamicDnsEnabled.ToString : " + properties.IsDynamicDnsEnabled.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.MulticastAddresses.Count.ToString : " + properties.MulticastAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.UnicastAddresses.Count.ToString : " + properties.UnicastAddresses.Count.ToString())
                    CLogger.WriteLog("CLocalIpInfo Init() properties.WinsServersAddresses.Count.ToString : " + properties.WinsServersAddresses.Count.ToString())

                    'IPv4 のプロパティ情報
                    Dim ipv4Properties As IPv4InterfaceProperties = Nothing
                    'IPv6 のプロパティ情報
                    Dim ipv6Properties As IPv6InterfaceProperties = Nothing
                    Try
                        ' GetIPv4Properties throws when IPv4 isn't available on the adapter, and
                        ' control then moves to the IPv6 branch in the Catch.
                        ipv4Properties = properties.GetIPv4Properties
                        CLogger.WriteLog("CLocalIpInfo Init() ipv4Properties.Index : " + ipv4Properties.Index.ToString())
                        CLogger.WriteLog("CLocalIpInfo Init() ipv4Properties.Mtu : " + ipv4Properties.Mtu.ToString())
                        Dim ipv4Address As UnicastIPAddressInformation = Nothing
                        ' Only the first InterNetwork (IPv4) address is used, and IPv6 entries in
                        ' the same collection are skipped.
                        For Each unicastAddress As UnicastIPAddressInformation In properties.UnicastAddresses
                            If unicastAddress.Address.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                                ipv4Address = unicastAddress
                                Exit For
                            End If
                        Next
                        ' An adapter with no IPv4 unicast address is passed over here, and it does
                        ' not fall through to the IPv6 branch.
                        If ipv4Address IsNot Nothing AndAlso ipv4Properties.Index < CurrentDeviceIndex Then
                            CurrentDeviceIndex = ipv4Properties.Index
                            DeviceIndex = CurrentDeviceIndex
                            ' When an adapter has several addresses, only the first IPv4 unicast
                            ' address and the first gateway are taken.
                            IPAddress = ipv4Address.Address.ToString
                            Subnet = ipv4Address.IPv4Mask.ToString
                            MACAddress = GetMacAddress(adapter.GetPhysicalAddress)
                            ' The gateway is reset to an empty string when none exists, so a
                            ' gateway from an earlier chosen adapter isn't left behind.
                            If Not properties.GatewayAddresses Is Nothing AndAlso Not properties.GatewayAddresses.Count = 0 Then
                                Gateway = properties.GatewayAddresses(0).Address.ToString
                            Else
                                Gateway = String.Empty
                            End If
                            CLogger.WriteLog("CLocalIpInfo Init() CurrentDeviceIndex : " + CurrentDeviceIndex.ToString())
                            CLogger.WriteLog("CLocalIpInfo Init() DeviceIndex : " + DeviceIndex.ToString())
                            CLogger.WriteLog("CLocalIpInfo Init() IPAddress : " + IPAddress)
                            CLogger.WriteLog("CLocalIpInfo Init() Subnet : " + Subnet)
                            CLogger.WriteLog("CLocalIpInfo Init() MACAddress : " + MACAddress)
                            CLogger.WriteLog("CLocalIpInfo Init() Gateway : " + Gateway)
                        End If
                    Catch ex As Exception
                        CLogger.WriteLog("CLocalIpInfo Init() ex.Message : " + ex.Message)
                        CLogger.WriteLog("CLocalIpInfo Init() ex.StackTrace : " + ex.StackTrace)
                        ' The IPv6 index is compared with the same running minimum as the IPv4
                        ' indexes. An exception thrown in this Catch goes to the outer handler and
                        ' ends the scan.
                        ipv6Properties = properties.GetIPv6Properties
                        CLogger.WriteLog("CLocalIpInfo Init() ipv6Properties.Index : " + ipv6Properties.Index.ToString())
                        CLogger.WriteLog("CLocalIpInfo Init() ipv6Properties.Mtu : " + ipv6Properties.Mtu.ToString())
                        If ipv6Properties.Index < CurrentDeviceIndex Then
                            CurrentDeviceIndex = ipv6Properties.Index
                            DeviceIndex = CurrentDeviceIndex
                            ' In this branch the first unicast address is taken whatever its
                            ' address family.
                            IPAddress = properties.UnicastAddresses(0).Address.ToString
                            Subnet = properties.UnicastAddresses(0).IPv4Mask.ToString
                            MACAddress = GetMacAddress(adapter.GetPhysicalAddress)
                            If Not properties.GatewayAddresses Is Nothing AndAlso Not properties.GatewayAddresses.Count = 0 Then
                                Gateway = properties.GatewayAddresses(0).Address.ToString
                            Else
                                Gateway = String.Empty
                            End If
                            CLogger.WriteLog("CLocalIpInfo Init() CurrentDeviceIndex : " + CurrentDeviceIndex.ToString())
                            CLogger.WriteLog("CLocalIpInfo Init() DeviceIndex : " + DeviceIndex.ToString())
                            CLogger.WriteLog("CLocalIpInfo Init() IPAddress : " + IPAddress)
                            CLogger.WriteLog("CLocalIpInfo Init() Subnet : " + Subnet)
                            CLogger.WriteLog("CLocalIpInfo Init() MACAddress : " + MACAddress)
                            CLogger.WriteLog("CLocalIpInfo Init() Gateway : " + Gateway)
                        End If
                    End Try
                End If
            Next
        Catch ex As Exception
            CLogger.WriteLog("CLocalIpInfo Init() ex.Message : " + ex.Message)
            CLogger.WriteLog("CLocalIpInfo Init() ex.StackTrace : " + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' MACアドレス文字列に変換する
    ''' </summary>
    ''' <param name="address">MACアドレス</param>
    ''' <returns>MACアドレス文字列</returns>
    Private Function GetMacAddress(ByVal address As PhysicalAddress) As String
        ' Each byte becomes two uppercase hex digits, joined by hyphens. For example, bytes 0x00,
        ' 0x1A, 0x2B give "00-1A-2B", and an address with no bytes gives "".
        Dim macAddress As Byte() = address.GetAddressBytes
        Dim addressString As String = ""
        For index As Integer = 0 To macAddress.Length - 1 Step 1
            addressString &= String.Format("{0}", macAddress(index).ToString("X2"))
            ' This check leaves out the hyphen after the final byte.
            If Not index = macAddress.Length - 1 Then
                addressString &= "-"
            End If
        Next index
        Return addressString
    End Function
End Class
