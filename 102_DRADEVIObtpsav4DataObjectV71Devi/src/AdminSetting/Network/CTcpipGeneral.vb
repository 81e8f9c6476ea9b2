' Holds general TCP/IP settings under the type name "TcpipGeneral". These are an overall switch in
' "True"/"False" form, an IPv6 switch in "On"/"Off" form, and nested objects for the address, DNS,
' IPv6 address and IPsec. IsIpv6Enable is the only Boolean view, and it maps the IPv6 text itself
' rather than converting it. Copy copies every nested object so the clone is independent, and
' Equals compares all six members in order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        ''' <summary>TCP/IP[on/off]</summary>
        Private myEnable As String
        ''' <summary>IPアドレスの自動取得有効[がon/off]</summary>
        Private myAddress As Parameter.CTCPAddress
        ''' <summary>DNS設定[がon/off]</summary>
        Private myDns As Parameter.CDns
        ''' <summary>IPv6[on/off]</summary>
        Private myIpv6Enable As String
        ''' <summary>IPv6[on/off]</summary>
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>
        ''' These constants are private, so outside code that sets Ipv6Enable directly must use the
        ''' exact "On" text for IsIpv6Enable to read True.
        ''' </summary>
        Private Const Ipv6Enable_Off As String = "Off"
        ''' <summary>IPv6アドレス[on/off]</summary>
        Private myIpv6Address As Parameter.CIpv6Address
        ''' <summary>IPSECリスト</summary>
        Private myIpsec As Parameter.CIpsec

        Sub New()
            ' Enable starts as "False" and IPv6 starts as "On", so IsIpv6Enable is True on a new
            ' instance. The nested objects are created here so that Copy and Equals can call into
            ' them.
            Me.myEnable = False.ToString
            Me.myAddress = New Parameter.CTCPAddress
            Me.myDns = New Parameter.CDns
            Me.myIpv6Enable = Ipv6Enable_On
            Me.myIpv6Address = New Parameter.CIpv6Address
            Me.myIpsec = New Parameter.CIpsec
        End Sub

        Public Function Copy() As CTcpipGeneral

            Dim objAns As New CTcpipGeneral
            With objAns
                .Enable = Enable
                ' Each nested object is cloned through its own Copy. Any of them set to Nothing
                ' makes this throw NullReferenceException.
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy

            End With
            Return objAns

        End Function

        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                ' The strings are compared ordinally, and the nested objects through their own
                ' Equals. The first difference returns False. objInfo must not be Nothing.
                If Enable.Equals(.Enable) = False Then Return False
                If Address.Equals(.Address) = False Then Return False
                If Dns.Equals(.Dns) = False Then Return False
                If Ipv6Enable.Equals(.Ipv6Enable) = False Then Return False
                If Ipv6Address.Equals(.Ipv6Address) = False Then Return False
                If Ipsec.Equals(.Ipsec) = False Then Return False
            End With
            Return True
        End Function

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
            Set(ByVal Value As Parameter.CDns)
                myDns = Value
            End Set
        End Property

        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(value As String)
                myIpv6Enable = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" reads True. "", Nothing and "True" all read False, so
                ' the "True"/"False" form used by Enable does not work for this field.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else

                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so the value always round-trips through
                ' IsIpv6Enable.
                If (Value = True) Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(value As Parameter.CIpv6Address)
                myIpv6Address = value
            End Set
        End Property

        Public Property Ipsec() As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set(value As Parameter.CIpsec)
                myIpsec = value
            End Set
        End Property

    End Class

End Namespace
