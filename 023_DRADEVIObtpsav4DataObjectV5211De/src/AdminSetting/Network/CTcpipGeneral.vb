' Groups the general TCP/IP settings: an enable flag, the address and DNS settings, an IPv6 switch
' with its address, and IPsec settings. The address, DNS, IPv6 address and IPsec data are objects
' from the Parameter namespace, created with each instance so none starts as Nothing. Copy and
' Equals call Copy and Equals on each nested object in turn, so their depth and strictness come
' from those classes. IsIpv6Enable gives a Boolean view of the "On"/"Off" IPv6 string and is left
' out of XML.
Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
    Public Class CTcpipGeneral

#Region "Private Property"
        Private myEnable As String = "False"
        Private myAddress As New Parameter.CTCPAddress
        Private myDns As New Parameter.CDns

        ''' <summary>
        ''' IPv6 starts switched on; Ipv6Enable_On is a constant, so using it before its declaration
        ''' below is allowed.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New Parameter.CIpv6Address

        Private myIpsec As New Parameter.CIpsec
#End Region

#Region " Public Const "
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region "Public Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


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
            Set(value As Parameter.CDns)
                myDns = value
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

        Public Property Ipsec As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set
                myIpsec = Value
            End Set
        End Property

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Nested objects are duplicated through their own Copy methods rather than shared, so a
        ''' nested property set to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            'Create Instance
            Dim objCopy As New CTcpipGeneral

            'Copy
            With objCopy
                .Enable = Me.Enable
                .Address = Me.Address.Copy
                .Dns = Me.Dns.Copy
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Stops at the first differing member; strings compare ordinally and nested objects by
        ''' their own Equals, and objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Dns.Equals(.Dns) Then Return False
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
                ' Ipsec without Me. is the same property of this instance.
                If Not Ipsec.Equals(.Ipsec) Then Return False
            End With

            Return True

        End Function
#End Region

        ''' <summary>
        ''' Only the exact constant "On" reads as True; "Off", an empty string or any other text
        ''' reads as False, and the setter writes only "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                Return (Me.myIpv6Enable = Ipv6Enable_On)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myIpv6Enable = Ipv6Enable_On
                Else
                    Me.myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class
End Namespace
