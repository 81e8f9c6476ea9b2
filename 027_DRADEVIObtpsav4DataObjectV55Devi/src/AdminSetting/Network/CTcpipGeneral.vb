' Groups TCP/IP settings for XML serialization under the type name TcpipGeneral: an enable flag,
' an IPv6 on/off switch, and nested objects for IPv4 address, DNS, IPv6 address and IPsec. The
' constructor sets Enable to "False" and the IPv6 switch to "On", and it creates every nested
' object. Copy and Equals pass each nested object to its own Copy and Equals. An XmlIgnore Boolean
' view reads and writes the IPv6 switch through two private On/Off constants.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

    ''' <summary>
    ''' TcpipGeneralオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("TcpipGeneral")> _
    Public Class CTcpipGeneral
#Region "定数"
        ''' <summary>Ipv6Enable ON</summary>
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>Ipv6Enable OFF</summary>
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' 使用チェック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Text with a "False" default. This class has no Boolean view of it, and Equals compares
        ''' it case-sensitively.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' TCP/IP設定プロパティ
        ''' </summary>
        ''' <value>TCP/IP設定値</value>
        ''' <returns>TCP/IP設定値</returns>
        ''' <remarks></remarks>
        Public Property Address() As CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal value As CTCPAddress)
                myAddress = value
            End Set
        End Property
        Private myAddress As CTCPAddress

        ''' <summary>
        ''' DNS設定プロパティ
        ''' </summary>
        ''' <value>DNS設定値</value>
        ''' <returns>DNS設定値</returns>
        ''' <remarks></remarks>
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal value As CDns)
                myDns = value
            End Set
        End Property
        Private myDns As CDns

        ''' <summary>
        ''' Ipv6Enableプロパティ詳細設定を表示するか
        ''' </summary>
        ''' <value>プロパティ設定値</value>
        ''' <returns>プロパティ設定値</returns>
        ''' <remarks></remarks>
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal value As String)
                myIpv6Enable = value
            End Set
        End Property
        ''' <summary>
        ''' Holds "On" or "Off" when written through IsIpv6Enable. Other text can arrive through
        ''' this property or the XML, and it reads as False there.
        ''' </summary>
        Private myIpv6Enable As String

        ''' <summary>
        ''' Ipv6Address
        ''' </summary>
        ''' <value>Ipv6Address</value>
        ''' <returns>Ipv6Address</returns>
        ''' <remarks></remarks>
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal value As CIpv6Address)
                myIpv6Address = value
            End Set
        End Property
        Private myIpv6Address As CIpv6Address

        ''' <summary>
        ''' ipsec
        ''' </summary>
        ''' <value>ipsec設定値</value>
        ''' <returns>ipsec設定値</returns>
        ''' <remarks></remarks>
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal value As CIpsec)
                myIpsec = value
            End Set
        End Property
        Private myIpsec As CIpsec

#End Region

        ' Constructors
#Region "コンストラクタ"
        ''' <summary>
        ''' IPv6 defaults to on, unlike Enable. All nested objects are created here, so Copy and
        ''' Equals have instances to call.
        ''' </summary>
        Public Sub New()
            'プロパティ
            myEnable = "False"
            myAddress = New CTCPAddress
            myDns = New CDns
            myIpv6Enable = Ipv6Enable_On
            myIpv6Address = New CIpv6Address
            myIpsec = New CIpsec
        End Sub

#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpipGeneral
            '変数宣言
            Dim objValue As CTcpipGeneral

            'オブジェクトのインスタンス生成
            objValue = New CTcpipGeneral

            ' Nested objects go through their own Copy, and any of them set to Nothing makes this
            ' raise NullReferenceException. Strings are assigned directly since they are
            ' immutable.
            With objValue
                '全てのメンバの値をコピーする
                .Enable = Enable
                .Address = Address.Copy()
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            ' objInfo must not be Nothing. Strings compare ordinally, so Ipv6Enable "on" and "On"
            ' differ, even though only "On" reads as True in IsIpv6Enable. Nested objects are
            ' compared by their own Equals in declaration order.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.Dns.Equals(.Dns) = False Then
                    Return False
                End If
                If Me.Ipv6Enable.Equals(.Ipv6Enable) = False Then
                    Return False
                End If
                If Me.Ipv6Address.Equals(.Ipv6Address) = False Then
                    Return False
                End If
                If Me.Ipsec.Equals(.Ipsec) = False Then
                    Return False
                End If
            End With

            ' Reached only when both strings and all four nested objects compared equal.
            Return True
        End Function

#End Region
        ' Methods
#Region "プロパティ"
        ''' <summary>
        ''' Ipv6Enableプロパティ詳細設定を表示するか
        ''' </summary>
        ''' <value>プロパティ設定値</value>
        ''' <returns>プロパティ設定値</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact "On" is True; "", Nothing, "Off" or any other text gives False.
                ' This is the reverse of CSmimeSetting, where only "Off" is False.
                If Me.myIpv6Enable = Ipv6Enable_On Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes through the private constants so the text matches what the getter tests.
                If value Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
