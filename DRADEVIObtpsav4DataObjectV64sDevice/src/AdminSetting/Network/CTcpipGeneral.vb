' Stores general TCP/IP settings for XmlSerializer under the type name TcpipGeneral. It holds an
' Enable text flag, an IPv6 on/off flag, and four nested objects for the address, DNS, IPv6
' address and IPsec. Copy duplicates each nested object through its own Copy, and Equals compares
' the six properties in the same order, delegating to the nested Equals methods. Only the IPv6
' flag has a Boolean view; Enable stays as text with no conversion helper.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        ''' <summary>
        ''' These are private, so callers either set the raw Ipv6Enable text or go through
        ''' IsIpv6Enable, which writes only these two values.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"                                ' Ipv6Enable : On
        Private Const Ipv6Enable_Off As String = "Off"                              ' Ipv6Enable : Off
        ''' <summary>
        ''' Enable starts as the text "False", while IPv6 starts as "On".
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The nested objects are created eagerly so that Copy and Equals can call into them on a
        ''' new instance.
        ''' </summary>
        Private myAddress As New Parameter.CTCPAddress
        Private myDns As New Parameter.CDns
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New Parameter.CIpv6Address
        Private myIpsec As New Parameter.CIpsec
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' The setter keeps the caller's instance, so both objects then share it; Copy gives an
        ''' independent one.
        ''' </summary>
        Public Property Address() As Parameter.CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As Parameter.CTCPAddress)
                myAddress = Value
            End Set
        End Property
        Public Property Dns() As Parameter.CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As Parameter.CDns)
                myDns = Value
            End Set
        End Property
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As Parameter.CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property
        Public Property Ipsec() As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As Parameter.CIpsec)
                myIpsec = Value
            End Set
        End Property
        ''' <summary>
        ''' The strings are assigned directly, and each of the four nested objects is cloned through
        ''' its own Copy, so the result shares no mutable state with this instance.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Dim objInfo As New CTcpipGeneral()
            With objInfo
                .Enable = Me.Enable
                .Address = Me.Address.Copy()
                .Dns = Me.Dns.Copy()
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy()
                .Ipsec = Me.Ipsec.Copy()
            End With
            Return (objInfo)
        End Function
        ''' <summary>
        ''' Returns False at the first differing property. The string checks are exact and
        ''' case-sensitive. The parameter and this object's properties must not be Nothing. This
        ''' overload does not override Object.Equals(Object).
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return (False)
                End If
                If Me.Dns.Equals(.Dns) = False Then
                    Return (False)
                End If
                If Me.Ipv6Enable.Equals(.Ipv6Enable) = False Then
                    Return (False)
                End If
                If Me.Ipv6Address.Equals(.Ipv6Address) = False Then
                    Return (False)
                End If
                If Me.Ipsec.Equals(.Ipsec) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#Region "Property Name (Boolean)"
        ''' <summary>
        ''' The getter reads True only for "On". "Off", an empty string, Nothing or any other text
        ''' reads as False, so an unexpected value counts as disabled. The setter writes only the
        ''' two private constants.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsIpv6Enable() As Boolean
            Get
                If myIpv6Enable = Ipv6Enable_On Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
