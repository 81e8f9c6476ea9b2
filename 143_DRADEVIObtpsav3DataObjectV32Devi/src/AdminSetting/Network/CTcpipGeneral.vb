' Holds general TCP/IP settings: an on/off switch, IPv4 address and DNS settings, an IPv6 switch
' with its address, and IPsec settings. The IPv6 switch is stored as "On" or "Off" rather than
' "True" or "False". IsIpv6Enable turns that text into a Boolean and is kept out of XML. Copy
' duplicates each nested object through its own Copy, and Equals compares all six members in
' order.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")>
    Public Class CTcpipGeneral
        'TCP/IP iPsec機能有効/無効
        Private myEnable As String
        'TCP/IP IP Address
        Private myAddress As CTCPAddress
        'TCP/IP DNS
        Private myDns As CDns
        'IPv6有効/無効
        Private myIpv6Enable As String
        'IPv6 IP Adddress
        Private myIpv6Address As CIpv6Address
        'iPsec設定
        Private myIpsec As CIpsec

        '機能判定用ののString定数
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>
        ''' These constants are private, so outside code sees only the stored text or the Boolean
        ''' from IsIpv6Enable.
        ''' </summary>
        Private Const Ipv6Enable_Off As String = "Off"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Address() As CTCPAddress
            Get
                Address = myAddress
            End Get
            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property
        Public Property Dns() As CDns
            Get
                Dns = myDns
            End Get
            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property
        Public Property Ipv6Enable() As String
            Get
                Ipv6Enable = myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property
        Public Property Ipv6Address() As CIpv6Address
            Get
                Ipv6Address = myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property
        Public Property Ipsec() As CIpsec
            Get
                Ipsec = myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property

        ''' <summary>
        ''' IPv6 starts "On" while the general switch starts "False". The nested objects are created
        ''' here, so Copy and Equals never meet Nothing on a new instance.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myAddress = New CTCPAddress
            myDns = New CDns
            myIpv6Enable = Ipv6Enable_On
            myIpv6Address = New CIpv6Address
            myIpsec = New CIpsec
        End Sub

        Public Function Copy() As CTcpipGeneral
            Dim objInfo As New CTcpipGeneral

            With objInfo
                .Enable = Enable
                ' The nested settings go through their own Copy methods, so the result shares none
                ' of these objects with the source.
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Both sides and their members must be non-Nothing. Ipv6Enable is compared as exact text,
        ''' so "On" and "on" differ here.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                ElseIf Not Address.Equals(.Address) Then
                    Equals = False
                ElseIf Not Dns.Equals(.Dns) Then
                    Equals = False
                ElseIf Not Ipv6Enable.Equals(.Ipv6Enable) Then
                    Equals = False
                ElseIf Not Ipv6Address.Equals(.Ipv6Address) Then
                    Equals = False
                ElseIf Not Ipsec.Equals(.Ipsec) Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function

        <XmlIgnoreAttribute()>
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only text equal to "On" reads as True. "Off", an empty string or any other text
                ' reads as False.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only one of the two constants, so a value set here reads back
                ' unchanged through the getter.
                If value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
    End Class

End Namespace
