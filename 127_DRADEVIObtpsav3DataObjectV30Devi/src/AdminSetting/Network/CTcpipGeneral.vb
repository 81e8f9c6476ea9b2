' Groups the general TCP/IP settings: an enable flag, IPv4 address and DNS objects, an IPv6 on/off
' flag with its address object, and IPsec settings. The nested objects are created with the
' instance, so their getters return non-Nothing values unless a caller assigns Nothing. Copy and
' Equals walk the same six properties and hand the nested objects to their own Copy and Equals.
' The IPv6 flag uses "On"/"Off" text, which IsIpv6Enable maps to a Boolean, while Enable stays
' plain text here.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CTcpipGeneral

    Private myEnable As String = "False"
    Private myAddress As New CTCPAddress
    Private myDns As New CDns
    ''' <summary>
    ''' IPv6 starts switched on; the constant is declared below, which VB allows for constants.
    ''' </summary>
    Private myIpv6Enable As String = Ipv6Enable_On
    Private myIpv6Address As New CIpv6Address
    Private myIpsec As New CIpsec


    ''' <summary>
    ''' IsIpv6Enable writes only these two texts into the field.
    ''' </summary>
    Private Const Ipv6Enable_On As String = "On"
    Private Const Ipv6Enable_Off As String = "Off"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    Public Property Address() As CTCPAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CTCPAddress)
            myAddress = Value
        End Set
    End Property
    Public Property Dns() As CDns
        Get
            Return myDns
        End Get
        Set(ByVal Value As CDns)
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
    Public Property Ipv6Address() As CIpv6Address
        Get
            Return myIpv6Address
        End Get
        Set(ByVal Value As CIpv6Address)
            myIpv6Address = Value
        End Set
    End Property
    Public Property Ipsec() As CIpsec
        Get
            Return myIpsec
        End Get
        Set(ByVal Value As CIpsec)
            myIpsec = Value
        End Set
    End Property
#Region "IPv4/IPv6 Parallel"
    ''' <summary>
    ''' Builds a new instance whose nested objects come from their own Copy rather than sharing this
    ''' instance's references.
    ''' </summary>
    Public Function Copy() As CTcpipGeneral
        'Copy()
        Dim ret As New CTcpipGeneral
        With ret
            .Enable = Enable
            .Address = Address.Copy
            .Dns = Dns.Copy
            .Ipv6Enable = Ipv6Enable
            .Ipv6Address = Ipv6Address.Copy
            .Ipsec = Ipsec.Copy
        End With
        Copy = ret
    End Function

    ''' <summary>
    ''' Compares in the same order that Copy assigns. Strings use case-sensitive String.Equals and
    ''' nested objects use their own Equals; objInfo and every property must be non-Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
        'Equals()
        With objInfo
            If Enable.Equals(.Enable) = False Then
                Equals = False
            ElseIf Address.Equals(.Address) = False Then
                Equals = False
            ElseIf Dns.Equals(.Dns) = False Then
                Equals = False
            ElseIf Ipv6Enable.Equals(.Ipv6Enable) = False Then
                Equals = False
            ElseIf Ipv6Address.Equals(.Ipv6Address) = False Then
                Equals = False
            ElseIf Ipsec.Equals(.Ipsec) = False Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
#End Region
#Region "Add_Ipv6Ver2"
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsIpv6Enable() As Boolean
        Get
            ' Only the exact text "On" counts as enabled; "on", "True" or an empty string all read
            ' as False.
            If myIpv6Enable = Ipv6Enable_On Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Normalises the field to "On" or "Off", so Ipv6Enable read back after this setter is
            ' one of the two constants.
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
