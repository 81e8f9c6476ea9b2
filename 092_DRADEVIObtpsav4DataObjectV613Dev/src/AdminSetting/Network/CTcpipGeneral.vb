' Holds the general TCP/IP settings: the IPv4 switch as "True"/"False" text, nested address, DNS,
' IPv6 address and IPsec objects, and the IPv6 switch as "On"/"Off" text. The constructor creates
' every nested object, so a fresh instance has no Nothing members, and Copy duplicates each of
' them through its own Copy. Equals compares the two strings directly and hands the four nested
' objects to their own Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' TCP/IP 設定（一般） クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="TcpipGeneral")>
    Public Class CTcpipGeneral

#Region "Constructor/Destructor"

        ''' <summary>
        ''' コンストラクタ（初期値を含む）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ''' TCP/IP（IPv4）
            ''' bool = String:  Default="False"
            Me.myEnable = Boolean.FalseString


            ''' アドレス設定
            myAddress = New Parameter.CTCPAddress


            ''' DNS設定
            myDns = New Parameter.CDns


            ''' IPV6有効 [Byte Exchanger]
            ''' ipv6 Enable	
            ''' string: Default="On" enum value = (On, Off)
            Me.myIpv6Enable = Ipv6Enable_On


            ''' ipv6 Address
            ''' 	リンクローカルアドレスを手動設定
            ''' bool = String:  Default="False"
            myIpv6Address = New Parameter.CIpv6Address

            ''' IPsec
            ''' 	使用する使用しない
            ''' bool = String:  Default="False"
            myIpsec = New Parameter.CIpsec

        End Sub

#End Region

#Region "Member Variables"
        ''' <summary>
        ''' TCP/IP（IPv4）
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' アドレス設定
        ''' </summary>
        Private myAddress As Parameter.CTCPAddress

        ''' <summary>
        ''' DNS設定
        ''' </summary>
        Private myDns As Parameter.CDns

        ''' <summary>
        ''' ipv6 Enable
        ''' </summary>
        Private myIpv6Enable As String

        ''' <summary>
        ''' ipv6 Address
        ''' </summary>
        Private myIpv6Address As Parameter.CIpv6Address

        ''' <summary>
        ''' IPsec
        ''' </summary>
        Private myIpsec As Parameter.CIpsec
#End Region

#Region "Public Property"
        ''' <summary>
        ''' TCP/IP（IPv4）
        ''' </summary>
        Public Property Enable() As String
            Get
                ' IPv4 switch in "True"/"False" form; unlike Ipv6Enable, this class gives it no
                ' Boolean view.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス設定
        ''' </summary>
        Public Property Address() As Parameter.CTCPAddress
            Get
                ' The getter returns the live nested object, so edits made through it change this
                ' instance; Copy is the way to get an independent one.
                Return Me.myAddress
            End Get
            Set(ByVal value As Parameter.CTCPAddress)
                Me.myAddress = value
            End Set
        End Property

        ''' <summary>
        ''' DNS設定
        ''' </summary>
        Public Property Dns() As Parameter.CDns
            Get
                ' DNS settings object, shared with callers in the same way as Address.
                Return Me.myDns
            End Get
            Set(ByVal value As Parameter.CDns)
                Me.myDns = value
            End Set
        End Property

        ''' <summary>
        ''' ipv6 Enable
        ''' </summary>
        Public Property Ipv6Enable() As String
            Get
                ' IPv6 switch, "On" by default, unlike the IPv4 switch, which starts off.
                Return Me.myIpv6Enable
            End Get
            Set(ByVal value As String)
                Me.myIpv6Enable = value
            End Set
        End Property

        ''' <summary>
        ''' ipv6 Address
        ''' </summary>
        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return Me.myIpv6Address
            End Get
            Set(ByVal value As Parameter.CIpv6Address)
                Me.myIpv6Address = value
            End Set
        End Property

        ''' <summary>
        ''' IPsec
        ''' </summary>
        Public Property Ipsec() As Parameter.CIpsec
            Get
                Return Me.myIpsec
            End Get
            Set(ByVal value As Parameter.CIpsec)
                Me.myIpsec = value
            End Set
        End Property
#End Region

        ''' Const
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>
        ''' Private On/Off strings used by the constructor and IsIpv6Enable; callers that set
        ''' Ipv6Enable directly need the same spelling.
        ''' </summary>
        Private Const Ipv6Enable_Off As String = "Off"

        ''' <summary>
        ''' Strings are copied by assignment and the four nested objects through their own Copy
        ''' methods. A nested member set to Nothing makes this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Return New CTcpipGeneral() With {
                .Enable = Me.Enable,
                .Address = Me.Address.Copy,
                .Dns = Me.Dns.Copy,
                .Ipv6Enable = Me.Ipv6Enable,
                .Ipv6Address = Me.Ipv6Address.Copy,
                .Ipsec = Me.Ipsec.Copy
            }
        End Function

        ''' <summary>
        ''' Returns False at the first mismatch. Strings are compared ordinally and
        ''' case-sensitively, so "on" and "On" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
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


#Region "Public Properties"
        ''' <summary>
        ''' ipv6 Enable
        ''' </summary>
        <XmlIgnore()>
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" gives True, so "", "_default_" or "on" read as False.
                ' The setter normalizes the field to "On" or "Off": after IsIpv6Enable = True, a
                ' value of "on" loaded from XML becomes "On", and Equals against the loaded copy
                ' then returns False.
                If Me.myIpv6Enable = Ipv6Enable_On Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
