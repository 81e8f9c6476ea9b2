' Holds the TCP/IP part of the network settings. These are a text enable switch, an IPv6 switch
' stored as "On"/"Off" text that starts at "On", and child objects for the IPv4 address, DNS, IPv6
' address and IPsec settings. Everything except IsIpv6Enable is serialized; that property is
' XmlIgnore and turns the IPv6 text into a Boolean and back. Copy copies the two strings into a
' new instance and assigns each child's own Copy result. Equals compares the same six values in
' the same order and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' TCP-IP情報クラス
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' </history>
    ''' </vsixej>
    <System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "プライベート変数"
        ''' <summary>
        ''' TCP-IP設定(使用するかどうか)
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' アドレス
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddress As New CTCPAddress

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' DNS
        ''' </summary>
        ''' <remarks></remarks>
        Private myDns As New CDns

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' IPv6 Enable
        ''' </summary>
        ''' <remarks></remarks>
        Private myIpv6Enable As String = Ipv6Enable_On

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' IPv6　アドレス・優先DNS・代替DNS
        ''' </summary>
        ''' <remarks></remarks>
        Private myIpv6Address As New CIpv6Address

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' Ipsec設定
        ''' </summary>
        ''' <remarks></remarks>
        Private myIpsec As New CIpsec
#End Region

#Region "定数"
        ''' <summary>
        ''' ON
        ''' </summary>
        ''' <remarks></remarks>
        Const Ipv6Enable_On As String = "On"

        ''' <summary>
        ''' OFF
        ''' </summary>
        ''' <remarks></remarks>
        Const Ipv6Enable_Off As String = "Off"
#End Region


#Region "プロパティ"
        ''' <summary>
        ''' TCP-IP設定(使用するかどうか)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' No Boolean view of this switch is declared in this class, so callers handle the
                ' "False"-style text themselves.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' アドレス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Address() As CTCPAddress
            Get
                ' The getter returns the held child object itself. Each child setter accepts any
                ' instance, including Nothing, but Copy and Equals call members on all four
                ' children.
                Return myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' DNS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' IPv6 Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ipv6Enable() As String
            Get
                ' Starts as "On", so a new instance reports IPv6 enabled through IsIpv6Enable.
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted. Only a value equal to "On" later reads as enabled.
                myIpv6Enable = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' IPv6　アドレス・優先DNS・代替DNS
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' Ipsec設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Public Sub New()

        End Sub
#End Region


#Region "メソッド"
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Copy()
        ' Input : new けし
        ' Output： 自クラス
        '-----------------------------------------------------------------------
        ' 機能  : Copyを行う
        ' <vsixej>
        ' <history>
        '  Date0：2009.9.24      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Function Copy() As CTcpipGeneral

            ' Every default of the new instance, including its four fresh children, is replaced
            ' below.
            Dim workDestination As CTcpipGeneral = New CTcpipGeneral
            With workDestination
                .Enable = Enable
                ' Called without parentheses; this is the same as Address.Copy(). The copy
                ' receives the child's Copy result, not the source object.
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                ' IPsec settings are taken through CIpsec.Copy like the other children.
                .Ipsec = Ipsec.Copy()
            End With
            Return workDestination
        End Function
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Equals()
        ' Input :  objInfo：検査値--CTcpipGeneral
        ' Output:  =しているかのフラグ--Boolean
        '-----------------------------------------------------------------------
        ' 機能  : =による比較
        ' <vsixej>
        ' <history>
        ' Date0：2009.9.24      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            ' objInfo must not be Nothing, and this instance's strings and children must be set,
            ' because members are called on each of them.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' Child comparison is handed to each child type's own Equals.
                If Not Address.Equals(.Address) Then Return False
                If Not Dns.Equals(.Dns) Then Return False
                ' This is an ordinal string check, so "On" and "on" are unequal here.
                If Not Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Ipv6Address.Equals(.Ipv6Address) Then Return False
                If Not Ipsec.Equals(.Ipsec) Then Return False
            End With
            ' Reached only when all six values match.
            Return True
        End Function
#End Region

#Region "プロパティ（変換用）"
        ''' <summary>
        ''' TCP-IP設定（「有効」時）
        ''' IPv6 Enable
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' VB "=" on strings treats Nothing as an empty string, so this never throws. Any
                ' value other than "On", including "Off" and empty, reads False. Whether case
                ' matters follows the project's Option Compare setting.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants, so after this setter runs the field
                ' holds exactly "On" or "Off".
                If Value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
