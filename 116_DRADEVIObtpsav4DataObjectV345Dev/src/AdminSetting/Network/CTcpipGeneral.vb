' Holds the TCP/IP protocol settings for XML serialization under the type name TcpipGeneral. It
' has an enable string, an IPv6 on/off string and four nested objects for address, DNS, IPv6
' address and IPsec settings. Copy and Equals walk the same six members and hand the nested
' objects to their own Copy and Equals. IPv6 uses "On"/"Off" text through IsIpv6Enable, while
' Enable holds "False" text and has no Boolean wrapper here.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
''' <summary>
''' 機能：TCP/IPプロトコル 設定項目クラス
''' 備考：
''' </summary>
<XmlType(TypeName:="TcpipGeneral")> _
Public Class CTcpipGeneral

#Region " Property宣言"

    ''' <summary>
    ''' TCP/IPプロトコルの設定
    ''' </summary>
    Private myEnable As String = "False"

    ''' <summary>
    ''' アドレス設定
    ''' </summary>
    Private myAddress As New CTCPAddress

    ''' <summary>
    ''' DNS
    ''' </summary>
    Private myDns As New CDns

    ''' <summary>
    ''' IPv6
    ''' </summary>
    Private myIpv6Enable As String = Ipv6Enable_On

    ''' <summary>
    ''' IPv6アドレス設定
    ''' </summary>
    Private myIpv6Address As New CIpv6Address

    ''' <summary>
    ''' IPsec
    ''' </summary>
    Private myIpsec As New CIpsec

#End Region

    ''' <summary>
    ''' These are private, so outside code sets the IPv6 switch either by writing these exact
    ''' strings to Ipv6Enable or through IsIpv6Enable.
    ''' </summary>
    Private Const Ipv6Enable_On As String = "On"
    Private Const Ipv6Enable_Off As String = "Off"

#Region " Method"

    ''' <summary>
    ''' インスタンスをコピーする。
    ''' </summary>
    ''' <returns>コピー元のクローンインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CTcpipGeneral

        ' Nested members go through their own Copy instead of being assigned by reference; a
        ' member set to Nothing makes this throw NullReferenceException.
        Dim Clone As New CTcpipGeneral
        With Clone
            .Enable = Enable
            .Address = Address.Copy
            .Dns = Dns.Copy
            .Ipv6Enable = Ipv6Enable
            .Ipv6Address = Ipv6Address.Copy
            .Ipsec = Ipsec.Copy
        End With

        Copy = Clone

    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

        ' Uses Shadows, so only a CTcpipGeneral-typed argument reaches it, and Nothing throws.
        ' Strings use ordinal comparison and nested objects their own Equals, stopping at the
        ' first mismatch.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.Address.Equals(.Address) Then Return False
            If Not Me.Dns.Equals(.Dns) Then Return False
            If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
            If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
            If Not Me.Ipsec.Equals(.Ipsec) Then Return False
        End With

        ' Reached only when all six members matched.
        Return True

    End Function

#End Region

#Region "状態プロパティ"
    ''' <summary>IPv6</summary>
    <XmlIgnore()> _
    Public Property IsIpv6Enable() As Boolean
        Get
            ' Only the exact text "On" is True; "on", "True", empty or Nothing all read as False.
            ' This is the reverse of the S/MIME rule, where only "Off" reads as False.
            If myIpv6Enable = Ipv6Enable_On Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes the private constants, so the field ends up in canonical form.
            If Value Then
                myIpv6Enable = Ipv6Enable_On
            Else
                myIpv6Enable = Ipv6Enable_Off
            End If
        End Set
    End Property

#End Region

#Region " プロパティ"

    ''' <summary>TCP/IPプロトコルの設定</summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>アドレス設定 </summary>
    Public Property Address() As CTCPAddress
        Get
            ' Returns the live nested object, so changes through it alter this instance.
            Return myAddress
        End Get
        Set(ByVal Value As CTCPAddress)
            myAddress = Value
        End Set
    End Property

    ''' <summary>DNS</summary>
    Public Property Dns() As CDns
        Get
            Return myDns
        End Get
        Set(ByVal Value As CDns)
            myDns = Value
        End Set
    End Property

    ''' <summary>IPv6</summary>
    Public Property Ipv6Enable() As String
        Get
            ' Defaults to "On", so IPv6 is enabled on a new instance while Enable starts as
            ' "False".
            Return myIpv6Enable
        End Get
        Set(ByVal Value As String)
            ' Not checked; any text except exactly "On" makes IsIpv6Enable False.
            myIpv6Enable = Value
        End Set
    End Property

    ''' <summary>IPv6アドレス設定</summary>
    Public Property Ipv6Address() As CIpv6Address
        Get
            Return myIpv6Address
        End Get
        Set(ByVal Value As CIpv6Address)
            myIpv6Address = Value
        End Set
    End Property

    ''' <summary>IPsec</summary>
    Public Property Ipsec() As CIpsec
        Get
            Return myIpsec
        End Get
        Set(ByVal Value As CIpsec)
            ' Nothing is accepted, but Copy and Equals then throw at Ipsec.
            myIpsec = Value
        End Set
    End Property

#End Region

End Class
End Namespace
