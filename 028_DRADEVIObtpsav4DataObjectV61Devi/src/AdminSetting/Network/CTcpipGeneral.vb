' Groups a device's TCP/IP settings for XML serialization. It holds an enable flag as text, nested
' address, DNS, IPv6 address and IPsec objects, and an IPv6 enable flag stored as "On" or "Off".
' The constructor creates each nested object, Copy clones them through their own Copy methods, and
' Equals compares the same members in the same order, returning at the first difference.
' IsIpv6Enable gives a Boolean view of the IPv6 flag and is left out of the XML, so only the text
' form is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' [UDS連携フレーム]TCP/IP用TCP/IP設定
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "定数"
        ''' <summary>
        ''' These are the two text values that IsIpv6Enable writes and tests for. The serialized
        ''' Ipv6Enable property carries whichever string is stored.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region "変数"
        ''' <summary>TCP/IP設定が有効であるか示す文字列</summary>
        Private myEnable As String = "False"

        ''' <summary>TCPアドレスのコンポジット</summary>
        Private myAddress As CTCPAddress

        ''' <summary>DNSのコンポジット</summary>
        Private myDns As CDns

        ''' <summary>IPv6設定の有効性を示す</summary>
        Private myIpv6Enable As String = Ipv6Enable_On

        ''' <summary>IPv6の設定情報</summary>
        Private myIpv6Address As CIpv6Address

        ''' <summary>IPsecの設定情報</summary>
        Private myIpsec As CIpsec
#End Region

#Region "プロパティ"
        ''' <summary>TCP/IP設定が有効であるか示す文字列</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>TCPアドレスのコンポジット</summary>
        Public Property Address() As CTCPAddress
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
            Get
                Return myAddress
            End Get
        End Property

        ''' <summary>DNSのコンポジット</summary>
        Public Property Dns() As CDns
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
            Get
                Return myDns
            End Get
        End Property

        ''' <summary>IPv6設定の有効性を示す</summary>
        Public Property Ipv6Enable() As String
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
            Get
                Return myIpv6Enable
            End Get
        End Property
        ''' <summary>IPv6の設定情報</summary>
        Public Property Ipv6Address() As CIpv6Address
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
            Get
                Return myIpv6Address
            End Get
        End Property
        ''' <summary>IPsecSetと構成が異なる為、構成を変更([T4.0])</summary>
        Public Property Ipsec() As CIpsec
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
            Get
                Return myIpsec
            End Get
        End Property
#End Region

        ''' <summary>コンストラクタ</summary>
        Sub New()
            ' Enable and Ipv6Enable already get defaults from their field initializers, which run
            ' before this body, so only the nested objects are created here. Copy and Equals call
            ' members of all four nested objects, so a fresh instance needs each of them in place.
            myAddress = New CTCPAddress()
            myDns = New CDns()
            myIpv6Address = New CIpv6Address()
            myIpsec = New CIpsec()
        End Sub

        ''' <summary>クローン作成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CTcpipGeneral
            ' Each nested object comes from its own Copy method instead of being shared by
            ' reference. The two string fields are assigned directly.
            Dim tmp As CTcpipGeneral = New CTcpipGeneral()
            With tmp
                .Enable = Me.Enable                             ' TCP/IP設定が有効であるか示す文字列
                .Address = Me.Address.Copy()                    ' TCPアドレスのコンポジット
                .Dns = Me.Dns.Copy()                            ' DNSのコンポジット

                '     [uP-Extend/IPv6 対応]
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy()
                '     [uP-Extend/IPv6 対応]
                '     [uP-Extend/ IPsec対応]
                .Ipsec = Me.Ipsec.Copy()
                '     [uP-Extend/ IPsec対応]
            End With
            Return tmp
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' The argument must not be Nothing. Ipv6Enable is compared as exact text, so "Off" and
            ' "" are unequal here even though IsIpv6Enable reads both as False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False                  ' TCP/IP設定が有効であるか示す文字列
                If Me.Address.Equals(.Address) = False Then Return False                ' TCPアドレスのコンポジット
                If Me.Dns.Equals(.Dns) = False Then Return False                        ' DNSのコンポジット

                '     [uP-Extend/IPv6 対応]
                If Me.Ipv6Enable.Equals(.Ipv6Enable) = False Then Return False
                If Me.Ipv6Address.Equals(.Ipv6Address) = False Then Return False
                '     [uP-Extend/IPv6 対応]

                '     [uP-Extend/ IPsec対応]
                If Me.Ipsec.Equals(.Ipsec) = False Then Return False
                '     [uP-Extend/ IPsec対応]

            End With

            Return True
        End Function

#Region " I/F互換用 "
        ''' <summary>
        ''' Marked XmlIgnore so the flag is serialized once, through Ipv6Enable. The getter returns
        ''' True only for the exact text "On", so "on", "" and Nothing all read as False. The setter
        ''' always writes "On" or "Off", replacing whatever text was stored before.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Set(ByVal Value As Boolean)
                If Value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
            Get
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
