' Groups the TCP/IP settings into one serializable object. It holds an enable flag kept as text,
' IPv4 address, DNS, IPv6 address and IPsec settings as nested objects, and an IPv6 switch stored
' as "On" or "Off". Copy clones each nested object through its own Copy, and Equals hands each
' nested object to its own Equals in the same member order. IsIpv6Enable is excluded from XML and
' only maps the IPv6 text to a Boolean. The Imports lets names from the Parameter namespace be
' used unqualified.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' TCP/IPドメイン
    ''' </summary>
    ''' <remarks>対象／PS-AP-OA-101-2-A-DT-2099-004_TCPIPセット画面_Ver1.18</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region " # Constant # "
        'IPv6の使用: On / Off
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>
        ''' These two values are what the IPv6 switch holds when written through IsIpv6Enable. The
        ''' field starts at "On", so IPv6 reads as enabled on a new instance.
        ''' </summary>
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region " # Variable # "

        'TCP/IPの使用
        Private myEnable As String = "False" '無効
        'アドレス
        Private myAddress As New CTCPAddress
        'DNS
        Private myDns As New CDns
        'IPv6の使用（v73.0.2 再実装 2008.12）
        Private myIpv6Enable As String = Ipv6Enable_On
        'IPV6アドレス
        Private myIpv6Address As New CIpv6Address
        'IPsecの設定
        Private myIpsec As New CIpsec
#End Region

#Region " # Constructor # "

        Public Sub New()
        End Sub

#End Region

#Region "# Public Function #"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpipGeneral
            ' Each nested member is copied through its Copy; any of them set to Nothing makes that
            ' call throw NullReferenceException.
            Dim cResult As New CTcpipGeneral
            With cResult
                .Enable = Me.Enable
                .Address = Me.Address.Copy
                ' Inside With, only dot-prefixed names bind to cResult, so the unqualified Dns
                ' here is this instance's Dns.
                .Dns = Dns.Copy
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
            End With
            Return cResult
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' objInfo must not be Nothing. The checks run in order and stop at the first
            ' difference: Enable and Ipv6Enable compare as ordinal strings, the rest through their
            ' own Equals.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Dns.Equals(.Dns) Then Return False
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
                If Not Me.Ipsec.Equals(.Ipsec) Then Return False
            End With
            Return True
        End Function

#End Region

#Region " # Properties # "
        'TCP/IPの使用
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'アドレス
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property
        'DNS
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property
        'IPv6の使用
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        'IPV6アドレス
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property
        'IPsecの設定
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property
        ''' <summary>
        ''' IPv6の使用
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only exactly "On" reads True; "Off", "", "on" and Nothing all read False.
                If Me.myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting through this property keeps the text to one of the two constants.
                If Value = True Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
