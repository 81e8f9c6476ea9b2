' Carries a device's general TCP/IP settings under the XML type name TcpipGeneral: an enable flag,
' the IPv4 address, DNS, an IPv6 switch, the IPv6 address and IPsec, with each nested part held as
' its own Parameter object. The IPv6 switch is stored as the text On or Off so that it serializes
' as that string. IsIpv6Enable gives a Boolean view over the same field, and XmlSerializer skips
' it. Copy and Equals walk the same six properties in the same order, handing each nested object
' to its own Copy or Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "定数定義"

        ''' <summary>
        ''' These are the only two values IsIpv6Enable writes; the Ipv6Enable property itself
        ''' accepts any string, whether it comes from XML or from a caller.
        ''' </summary>
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"

#End Region

#Region "変数定義"

        ''' <summary>
        ''' Enable is text, not Boolean, and starts as "False". IPv6 instead starts as On, so a new
        ''' object has IPv6 switched on.
        ''' </summary>
        Private myEnable As String = "False"
        Private myAddress As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CTCPAddress
        Private myDns As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDns
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpv6Address
        Private myIpsec As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpsec

#End Region

#Region "プロパティ"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Address() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CTCPAddress
            Get
                Return myAddress
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CTCPAddress)
                myAddress = Value
            End Set
        End Property

        Public Property Dns() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CDns)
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

        Public Property Ipv6Address() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        Public Property Ipsec() As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter.CIpsec)
                myIpsec = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        Public Sub New()
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' Builds a new instance and fills it in the same order that Equals checks. Strings are
        ''' shared because they are immutable, and each nested object is replaced by what its own
        ''' Copy returns.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Dim wkObj As New CTcpipGeneral
            With wkObj

                .Enable = Enable
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy

            End With
            Return wkObj
        End Function

        ''' <summary>
        ''' Returns False at the first differing property, starting with Enable. objInfo must not be
        ''' Nothing, and no property may have been set to Nothing, or the Equals call made on it
        ''' throws.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

            With objInfo

                If Not Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Address.Equals(.Address) Then
                    Return False
                End If

                If Not Dns.Equals(.Dns) Then
                    Return False
                End If

                ' Compares the stored text. Two objects whose IsIpv6Enable both read False can
                ' still be unequal, for example "Off" against an empty string.
                If Not Ipv6Enable.Equals(.Ipv6Enable) Then
                    Return False
                End If

                If Not Ipv6Address.Equals(.Ipv6Address) Then
                    Return False
                End If

                If Not Ipsec.Equals(.Ipsec) Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

#Region "追加プロパティ"
        ''' <summary>
        ''' IPv6が有効な場合は True を返します
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only a value equal to On gives True; Off, an empty string or any other text
                ' reads as False.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants, so Ipv6Enable becomes On or Off and
                ' reading back returns the same Boolean that was set.
                If Value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
