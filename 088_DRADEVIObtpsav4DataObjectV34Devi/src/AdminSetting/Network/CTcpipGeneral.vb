' Holds general TCP/IP settings: an enable flag, an address object, a DNS object, an IPv6 on/off
' flag with its address object, and IPsec settings. These are serialized under the type name
' TcpipGeneral. Copy passes each nested object to its own Copy, and Equals passes each to its own
' Equals, with both methods following the same member order. IsIpv6Enable is the Boolean view of
' the IPv6 flag.
Namespace AdminSetting.Network
    ''' <summary>
    ''' [TCP/IP]-[General]
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        ''' <summary>
        ''' Text flag starting as "False"; this class offers no Boolean view of it.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Private myAddress As New Parameter.CTCPAddress

        Public Property Address() As Parameter.CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As Parameter.CTCPAddress)
                myAddress = Value
            End Set
        End Property
        Private myDns As New Parameter.CDns

        Public Property Dns() As Parameter.CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As Parameter.CDns)
                myDns = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "On", so IPv6 reads as enabled on a new instance. The two constants are
        ''' private, so other code either writes the text itself or goes through IsIpv6Enable.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        Private myIpv6Address As New Parameter.CIpv6Address
        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As Parameter.CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property


        ''' <summary>
        ''' Created with the instance, like Address, Dns and Ipv6Address, so Copy and Equals can
        ''' call into each one without a prior assignment.
        ''' </summary>
        Private myIpsec As New Parameter.CIpsec

        Public Property Ipsec() As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As Parameter.CIpsec)
                myIpsec = Value
            End Set
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CTcpipGeneral
            Try
                Dim obj As New CTcpipGeneral()

                With obj
                    .Enable = Me.Enable
                    ' Each nested object is duplicated by its own Copy, so the copy does not share
                    ' Address, Dns, Ipv6Address or Ipsec with the source.
                    .Address = Me.Address.Copy
                    .Dns = Me.Dns.Copy
                    .Ipv6Enable = Me.Ipv6Enable
                    .Ipv6Address = Me.Ipv6Address.Copy()
                    .Ipsec = Me.Ipsec.Copy

                End With

                Return obj
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target instance</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            Try
                With objInfo
                    ' Strings compare ordinally, and nested objects are compared through their own
                    ' Equals. OrElse returns False at the first difference.
                    If Not _
                       Me.Enable.Equals(.Enable) OrElse _
                       Not Me.Address.Equals(.Address) OrElse _
                       Not Me.Dns.Equals(.Dns) OrElse _
                       Not Me.Ipv6Enable.Equals(.Ipv6Enable) OrElse _
                       Not Me.Ipv6Address.Equals(.Ipv6Address) OrElse _
                       Not Me.Ipsec.Equals(.Ipsec) _
                   Then
                        Return False
                    End If

                End With
                Return True
            Finally

            End Try


        End Function
        ''' <summary>
        ''' Excluded from XML; only the Ipv6Enable text is written.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" gives True, so "Off", "on" or "" all read as False.
                ' This is the reverse of CSmimeSetting, where anything but "Off" reads as True.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes one of the two private constants, so after a set the field is exactly
                ' "On" or "Off".
                If Value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class
End Namespace
