' Groups the general TCP/IP settings: an enable flag string, IPv4 address settings, DNS, an IPv6
' enable string with its address settings, and IPsec. The constructor gives every member a
' non-Nothing default. Copy deep-copies each nested object through its own Copy, and Equals
' compares member by member. IsIpv6Enable is a Boolean view over the Ipv6Enable string. It is
' excluded from XML, so only the string is serialized, under the type name TcpipGeneral.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>General情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("TcpipGeneral")> _
Public Class CTcpipGeneral

#Region "メンバー変数"
        ''' <summary>有効無効</summary>
        Private myEnable As String

        ''' <summary>Address定義</summary>
        Private myAddress As CTCPAddress

        ''' <summary>Dns定義。</summary>
        Private myDns As CDns

        ''' <summary>ipv6有効</summary>
        Private myIpv6Enable As String

        ''' <summary>Ipv6Address定義</summary>
        Private myIpv6Address As CIpv6Address

        ''' <summary>Ipsec定義</summary>
        Private myIpsec As CIpsec

#End Region '--- メンバー変数

        ''' <summary>Ipv6Enable</summary>
        Private Const Ipv6Enable_On As String = "On"

        ''' <summary>Ipv6Disable</summary>
        Private Const Ipv6Enable_Off As String = "Off"

#Region "プロパティ"
        ''' <summary>有効無効</summary>
        ''' <value>有効無効</value>
        ''' <returns>有効無効</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>アドレス定義</summary>
        ''' <value>アドレス定義</value>
        ''' <returns>アドレス定義</returns>
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property

        ''' <summary>Dns定義。</summary>
        ''' <value>Dns定義</value>
        ''' <returns>Dns定義</returns>
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property

        ''' <summary>Ipv6有効無効</summary>
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property

        ''' <summary>ipv6定義。</summary>
        ''' <value>ipv6定義</value>
        ''' <returns>ipv6定義</returns>
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        ''' <summary>Ipsec定義</summary>
        ''' <value>Ipsec定義</value>
        ''' <returns>Ipsec定義</returns>
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property

#End Region ' プロパティ


        ''' <summary>コンストラクタ。</summary>
        Public Sub New()

            ' Enable starts as Boolean.FalseString ("False"), and each nested object is a fresh
            ' default instance, so Copy and Equals can dereference them without checks.
            myEnable = Boolean.FalseString
            myAddress = New CTCPAddress
            myDns = New CDns
            ' Ipv6Enable_On is "On", so IsIpv6Enable reads True for a new instance.
            myIpv6Enable = Ipv6Enable_On
            myIpv6Address = New CIpv6Address
            myIpsec = New CIpsec

        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CTcpipGeneral

            Dim returnInfo As New CTcpipGeneral

            With returnInfo
                .Enable = Me.Enable

                ' Each nested object goes through its own Copy so the result shares no mutable
                ' state with Me. The two strings can be shared because strings are immutable.
                .Address = Me.Address.Copy

                .Dns = Me.Dns.Copy

                .Ipv6Enable = Me.Ipv6Enable

                .Ipv6Address = Me.Ipv6Address.Copy

                .Ipsec = Me.Ipsec.Copy

            End With

            Return returnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            ' objInfo must not be Nothing. Checks stop at the first mismatch. String members
            ' compare ordinally and case-sensitively, and nested members use their own Equals.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then Return False

                If Not Me.Address.Equals(.Address) Then Return False

                If Not Me.Dns.Equals(.Dns) Then Return False

                ' Compared as raw text, so "Off" and "" are unequal here even though IsIpv6Enable
                ' reads False for both.
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False

                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False

                If Not Me.Ipsec.Equals(.Ipsec) Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this derived view out of the serialized XML; the stored value lives only
        ''' in Ipv6Enable.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Any stored value other than Ipv6Enable_On, such as "Off" or an empty string,
                ' gives False.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", so a round trip through this property
                ' rewrites any other stored text. For example, a stored "" reads as False and,
                ' written back, becomes "Off".
                If value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class
End Namespace
