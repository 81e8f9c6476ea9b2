' Groups the general TCP/IP settings into one XML type named TcpipGeneral: an enable flag, the
' IPv4 address block, DNS, an IPv6 flag, the IPv6 address and IPsec. The constructor gives every
' member a value, so Copy and Equals, which call into each nested object, work on a new instance.
' The IPv6 flag is stored and serialized as the string On or Off. IsIpv6Enable offers a Boolean
' view of that same field and is left out of the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        Private myEnable As String
        Private myAddress As CTCPAddress
        Private myDns As CDns

        Private myIpv6Enable As String
        Private myIpv6Address As CIpv6Address
        Private myIpsec As CIpsec
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get

            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property Address() As CTCPAddress
            Get
                Return Me.myAddress
            End Get

            Set(ByVal Value As CTCPAddress)
                Me.myAddress = Value
            End Set
        End Property
        Public Property Dns() As CDns
            Get
                Return Me.myDns
            End Get

            Set(ByVal Value As CDns)
                Me.myDns = Value
            End Set
        End Property

        Public Property Ipv6Enable() As String
            Get
                Return Me.myIpv6Enable
            End Get
            Set(ByVal Value As String)
                Me.myIpv6Enable = Value
            End Set
        End Property

        Public Property Ipv6Address() As CIpv6Address
            Get
                Return Me.myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                Me.myIpv6Address = Value
            End Set
        End Property

        Public Property Ipsec() As CIpsec
            Get
                Return Me.myIpsec
            End Get

            Set(ByVal Value As CIpsec)
                Me.myIpsec = Value
            End Set
        End Property

        Public Sub New()
            ' Enable is kept as text, and its default is the string False rather than a Boolean.
            myEnable = "False"
            myAddress = New CTCPAddress
            myDns = New CDns
            ' IPv6 starts switched on, so IsIpv6Enable is True for a new instance.
            myIpv6Enable = Ipv6Enable_On
            myIpv6Address = New CIpv6Address
            Me.myIpsec = New CIpsec
        End Sub

        Public Function Copy() As CTcpipGeneral

            Dim objCopy As New CTcpipGeneral
            With objCopy
                .Enable = Me.Enable
                ' Each nested object is duplicated through its own Copy method rather than by
                ' assigning the same reference.
                .Address = Me.Address.Copy
                .Dns = Me.Dns.Copy
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
            End With

            Return objCopy
        End Function
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                ' Stops at the first differing member. String members compare ordinally and
                ' case-sensitively, and objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Dns.Equals(.Dns) Then Return False
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
                If Not Me.Ipsec.Equals(.Ipsec) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only the Ipv6Enable string is written
        ''' and read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only a value equal to On maps to True. Off, an empty string, Nothing or any
                ' other text reads as False.
                If Me.myIpv6Enable = Ipv6Enable_On Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writing the Boolean always stores one of the two constants, so a read followed
                ' by a write turns any other text into On or Off.
                If Value Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
    End Class
End Namespace
