' Holds general TCP/IP settings under the type name TcpipGeneral. It has an enable switch, an IPv6
' switch, and four nested objects for the address, DNS, IPv6 address and IPsec settings. Copy
' duplicates each nested object through its own Copy. Equals compares the six members in order and
' returns False at the first mismatch.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

        ''' <summary>
        ''' Enable uses "True"/"False" text while Ipv6Enable uses "On"/"Off". The constants below
        ''' are compile-time values, so initializing from them ahead of their declaration is valid.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Nested objects are created eagerly so Copy and Equals can call into them on a fresh
        ''' instance; Nothing assigned through a property makes both throw NullReferenceException.
        ''' </summary>
        Private myAddress As New CTCPAddress
        Private myDns As New CDns
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New CIpv6Address
        Private myIpsec As New CIpsec

        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

        Public Property Enable As String
            Get
                Return myEnable
            End Get

            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property


        Public Property Address As CTCPAddress
            Get
                Return myAddress
            End Get

            Set(ByVal Value As CTCPAddress)
                myAddress = Value
            End Set
        End Property

        Public Property Dns As CDns
            Get
                Return myDns
            End Get

            Set(ByVal Value As CDns)
                myDns = Value
            End Set
        End Property

        Public Property Ipv6Enable As String
            Get
                Return myIpv6Enable
            End Get

            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property


        Public Property Ipv6Address As CIpv6Address
            Get
                Return myIpv6Address
            End Get

            Set(ByVal Value As CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        Public Property Ipsec As CIpsec
            Get
                Return myIpsec
            End Get

            Set(ByVal Value As CIpsec)
                myIpsec = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The two switch strings are assigned directly. The four nested objects are replaced with
        ''' copies, so changes to the copy's address, DNS or IPsec settings do not reach this
        ''' instance.
        ''' </summary>
        Public Overloads Function Copy() As CTcpipGeneral
            Dim obj As New CTcpipGeneral

            obj.Enable = Me.Enable
            obj.Address = Me.Address.Copy
            obj.Dns = Me.Dns.Copy
            obj.Ipv6Enable = Me.Ipv6Enable
            obj.Ipv6Address = Me.Ipv6Address.Copy
            obj.Ipsec = Me.Ipsec.Copy

            Return obj
        End Function

        ''' <summary>
        ''' Nested members are compared through their own Equals. With a Nothing argument, the first
        ''' comparison raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            Dim objTarget As CTcpipGeneral = objInfo

            If Me.Enable.Equals(objTarget.Enable) = False Then Return False
            If Me.Address.Equals(objTarget.Address) = False Then Return False
            If Me.Dns.Equals(objTarget.Dns) = False Then Return False
            If Me.Ipv6Enable.Equals(objTarget.Ipv6Enable) = False Then Return False
            If Me.Ipv6Address.Equals(objTarget.Ipv6Address) = False Then Return False
            If Me.Ipsec.Equals(objTarget.Ipsec) = False Then Return False

            objTarget = Nothing
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only a value equal to "On" reads as True; "Off", "" or any other text reads as
                ' False. This is the reverse of the S/MIME settings, where only "Off" is false.
                If myIpv6Enable = Ipv6Enable_On Then Return True Else Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
    End Class

End Namespace
