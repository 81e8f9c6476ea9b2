' Groups the general TCP/IP settings: an enable text, an IPv4 address block, DNS, an IPv6 on/off
' switch with its address block, and IPsec. The nested parts are created with the object and
' handled through their own Copy and Equals, so both methods walk the whole tree in one pass.
' IsIpv6Enable gives a Boolean view over the IPv6 switch text and is kept out of XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object when reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Stored as the text "False" by default; this class offers no Boolean view for it.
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

        ''' <summary>
        ''' Created with the object so Copy and Equals can call into it without a Nothing check.
        ''' Replacing it with Nothing through the setter makes both methods raise
        ''' NullReferenceException. The same applies to Dns, Ipv6Address and Ipsec.
        ''' </summary>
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
        ''' Starts as "On", so a new object reports IPv6 as enabled even though Enable starts as
        ''' "False". The constant can be used here before its declaration because it is a constant.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property

#Region "IPv6Enable's Func"
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Any text other than "On", including empty or Nothing, reads as False. The field
                ' is left as it is.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter stores only "On" or "Off".
                If Value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region

        Private myIpv6Address As New Parameter.CIpv6Address
        Public Property Ipv6Address() As Parameter.CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As Parameter.CIpv6Address)
                myIpv6Address = Value
            End Set
        End Property

        Private myIpsec As New Parameter.CIpsec
        Public Property Ipsec() As Parameter.CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As Parameter.CIpsec)
                myIpsec = Value
            End Set
        End Property

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTcpipGeneral
            Dim objNew As CTcpipGeneral
            objNew = New CTcpipGeneral
            With objNew
                .Enable = Enable
                ' Calls each nested object's own Copy instead of assigning the reference, so the
                ' new object does not share these parts with this one. Ipsec.Copy without
                ' parentheses is the same call.
                .Address = Address.Copy()
                .Dns = Dns.Copy()
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy()
                .Ipsec = Ipsec.Copy
            End With
            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                ' Delegates to each nested type's Equals and stops at the first difference. A
                ' Nothing argument raises NullReferenceException.
                If Not Address.Equals(.Address) Then Return False
                If Not Dns.Equals(.Dns) Then Return False
                If Not Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Ipv6Address.Equals(.Ipv6Address) Then Return False
                If Not Ipsec.Equals(.Ipsec) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
