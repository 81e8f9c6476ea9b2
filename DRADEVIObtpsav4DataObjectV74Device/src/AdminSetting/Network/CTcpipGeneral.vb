' Keeps the general TCP/IP settings: an enable flag and an IPv6 switch as strings, plus nested
' address, DNS, IPv6 address and IPsec objects created along with the instance. Copy assigns the
' two strings and takes each nested object's own Copy. Equals compares the six members in order
' and stops at the first difference. IsIpv6Enable maps the IPv6 switch between "On"/"Off" and
' Boolean, and is left out of serialization.
Namespace AdminSetting.Network
	<System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> Public Class CTcpipGeneral
		''' <summary>
		''' 使用する(true/False)
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' TCP/IPで使用するアドレスの設定
		''' </summary>
		Private myAddress As New Parameter.CTCPAddress
		''' <summary>
		''' 本機のDNS設定
		''' </summary>
		Private myDns As New Parameter.CDns

		''' <summary>
		''' Ipv6Enable
		''' </summary>
		Private myIpv6Enable As String = Ipv6Enable_On
		''' <summary>
		''' Ipv6Address
		''' </summary>
		Private myIpv6Address As New Parameter.CIpv6Address
		''' <summary>
		''' Holds the IPsec settings. Copy and Equals call methods on it, so this must not be set to
		''' Nothing.
		''' </summary>
		Private myIpsec As New Parameter.CIpsec

		''' <summary>
		''' Ipv6Enableの設定値を定義します。
		''' </summary>
		Private Const Ipv6Enable_On As String = "On"
		''' <summary>
		''' These constants can be declared after myIpv6Enable uses Ipv6Enable_On, because Visual
		''' Basic resolves constants at compile time. A new object therefore starts with IPv6 "On".
		''' </summary>
		Private Const Ipv6Enable_Off As String = "Off"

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

		Public Sub New()

		End Sub

		''' <summary>
		''' The nested objects are each taken from their own Copy, so the new object does not share
		''' them with this one.
		''' </summary>
		Public Function Copy() As CTcpipGeneral

			Dim objNewValue As New CTcpipGeneral

            objNewValue.Enable = Me.Enable
            objNewValue.Address = Me.Address.Copy()
            objNewValue.Dns = Me.Dns.Copy()
            objNewValue.Ipv6Enable = Me.Ipv6Enable
            objNewValue.Ipv6Address = Me.Ipv6Address.Copy()
            objNewValue.Ipsec = Me.Ipsec.Copy()

			Return objNewValue
		End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and neither may this object's strings. Each nested
        ''' comparison is handled by the Equals of its own class.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return False
                End If
                If (Not (Me.Address.Equals(.Address))) Then
                    Return False
                End If
                If (Not (Me.Dns.Equals(.Dns))) Then
                    Return False
                End If
                If (Not (Me.Ipv6Enable.Equals(.Ipv6Enable))) Then
                    Return False
                End If
                If (Not (Me.Ipv6Address.Equals(.Ipv6Address))) Then
                    Return False
                End If
                If (Not (Me.Ipsec.Equals(.Ipsec))) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> Public Property IsIpv6Enable() As Boolean
            Get
                ' Only text equal to Ipv6Enable_On reads True. "Off", "" or any other value reads
                ' False.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes back only the two constant texts.
                If Value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
	End Class
End Namespace
