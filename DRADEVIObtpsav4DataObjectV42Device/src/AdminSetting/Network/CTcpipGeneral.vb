' Groups a string Enable flag, four nested setting objects and an IPv6 switch. The switch is
' stored as text and also exposed through a Boolean property. The Boolean property is marked
' XmlIgnore, so XmlSerializer writes only the string form, while both properties read and write
' the same field. Every nested object is created with the instance, which lets Copy and Equals
' walk each member without Nothing checks. Copy hands each nested object to its own Copy, and
' Equals checks the members in declaration order and stops at the first mismatch.
Imports System
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ' nodeName = "TcpipGeneral"
    ' return match xpath: "/p:PageScopeWebServices/p:AdminSetting/p:Network/p:TcpipGeneral"

    <XmlType("TcpipGeneral")> _
    Public Class CTcpipGeneral

        Private myEnable As String = "False"

        Public Property Enable() As String
            ' nodeName = "Enable"
            ' return match xpath: "Parent xpath"+dot+"/p:Enable"
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myAddress As New CTCPAddress()

        Public Property Address() As CTCPAddress
            ' nodeName = "Address"
            ' return match xpath: "Parent xpath"+dot+"/p:Address"
            Get
                Return myAddress
            End Get
            Set(ByVal value As CTCPAddress)
                myAddress = value
            End Set
        End Property

        Private myDns As New CDns()

        Public Property Dns() As CDns
            ' nodeName = "Dns"
            ' return match xpath: "Parent xpath"+dot+"/p:Dns"
            Get
                Return myDns
            End Get
            Set(ByVal value As CDns)
                myDns = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", so a new instance reports IsIpv6Enable as True until it is changed. A
        ''' constant may be referenced here even though it is declared further down.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On

        Private Const Ipv6Enable_On As String = "On"

        Private Const Ipv6Enable_Off As String = "Off"

        Public Property Ipv6Enable() As String
            ' nodeName = "Ipv6Enable"
            ' return match xpath: "Parent xpath"+dot+"/p:Ipv6Enable"
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal value As String)
                myIpv6Enable = value
            End Set
        End Property
        ''' <summary>
        ''' Only the exact text "On" reads as True. "Off", "on", an empty string and Nothing all
        ''' read as False, whereas Equals on Ipv6Enable still tells "Off" and "on" apart. The setter
        ''' writes only the two constants, so after a Boolean assignment the string is exactly "On"
        ''' or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

        Private myIpv6Address As New CIpv6Address()

        Public Property Ipv6Address() As CIpv6Address
            ' nodeName = "Ipv6Address"
            ' return match xpath: "Parent xpath"+dot+"/p:Ipv6Address"
            Get
                Return myIpv6Address
            End Get
            Set(ByVal value As CIpv6Address)
                myIpv6Address = value
            End Set
        End Property

        Private myIpsec As New CIpsec()

        Public Property Ipsec() As CIpsec
            ' nodeName = "Ipsec"
            ' return match xpath: "Parent xpath"+dot+"/p:Ipsec"
            Get
                Return myIpsec
            End Get
            Set(ByVal value As CIpsec)
                myIpsec = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクター			
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Function Copy : 本クラスののコピーを返します。
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Dim objInfo As New CTcpipGeneral()
            With objInfo
                .Enable = Me.Enable
                ' Each nested object is copied through its own Copy instead of sharing the
                ' reference. A nested member set to Nothing makes this line, or the ones after it,
                ' throw NullReferenceException.
                .Address = Address.Copy()
                .Dns = Me.Dns.Copy()
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy()
                .Ipsec = Me.Ipsec.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' Uses ordinal, case-sensitive string checks and hands each nested object to its own
            ' Equals. A Nothing argument throws rather than returning False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If
                If Not Me.Dns.Equals(.Dns) Then
                    Return False
                End If
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then
                    Return False
                End If
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then
                    Return False
                End If
                If Not Me.Ipsec.Equals(.Ipsec) Then
                    Return False
                End If
            End With
            Return True

        End Function


    End Class

End Namespace
