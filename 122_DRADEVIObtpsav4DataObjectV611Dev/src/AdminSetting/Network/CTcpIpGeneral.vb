' Groups the general TCP/IP settings: a change switch, IPv4 address and DNS objects, an IPv6
' switch with its address object, and IPsec settings. The constructor creates every nested object,
' so Copy and Equals, which call into each of them, meet no Nothing on a new instance. The IPv6
' switch is "On"/"Off" text with an XmlIgnore'd Boolean view. The general switch is text that
' starts as "False", because the constructor assigns a Boolean to it.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' TCP/IP
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

#Region "Member"

        ''' <summary>
        ''' Assigned Boolean False in the constructor, which the implicit conversion stores as
        ''' "False". This class has no Boolean accessor for it.
        ''' </summary>
        Private myEnable As String      ' 設定変更 
        Private myAddress As CTCPAddress    ' ＩＰアドレス 
        Private myDns As CDns ' ホスト名・ドメイン名
        '####################################################################################
        '####################################################################################
        Private myIpv6Enable As String      ' IPv6 
        Private myIpv6Address As CIpv6Address   ' IPｖ6アドレス
        Private myIpsec As CIpsec   ' IPsec
        '####################################################################################
        '####################################################################################
#End Region

#Region "Logic Constant"

        'パラメータを定数として定義

        'XML設定値定数
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>
        ''' Private texts for the IPv6 switch. Outside code reaches them through IsIpv6Enable or by
        ''' writing the same text to Ipv6Enable.
        ''' </summary>
        Private Const Ipv6Enable_Off As String = "Off"

#End Region

#Region "Properties"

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

#Region "XMLパラメータの追加"

        '####################################################################################
        '####################################################################################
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
        '####################################################################################
        '####################################################################################
#End Region

#End Region

#Region "Constructor"


        ''' <summary>
        ''' Builds a fresh object for each nested setting, so a new instance never shares them with
        ''' another.
        ''' </summary>
        Public Sub New()
            '動作設定
            myEnable = False

            'メンバの初期化
            myAddress = New CTCPAddress

            'メンバの初期化
            myDns = New CDns

            ' IPv6 defaults to on, unlike the general switch.
            myIpv6Enable = Ipv6Enable_On

            myIpv6Address = New CIpv6Address

            myIpsec = New CIpsec

            '----------------------------------
        End Sub

        ''' <summary>
        ''' The switches are assigned as strings, and each of the four nested objects comes from its
        ''' own Copy. If any of them is Nothing, this throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            Dim objInfo As New CTcpipGeneral
            With objInfo
                .Enable = Me.Enable
                .Address = Me.Address.Copy
                .Dns = Me.Dns.Copy

                '####################################################################################
                '####################################################################################
                .Ipv6Enable = Me.Ipv6Enable
                .Ipv6Address = Me.Ipv6Address.Copy
                .Ipsec = Me.Ipsec.Copy
                '####################################################################################
                '####################################################################################
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' Checks fields in declaration order and returns False at the first mismatch. The switches
        ''' use case-sensitive text comparison and the nested objects use their own Equals. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Address.Equals(.Address) = False Then Return False
                If Me.Dns.Equals(.Dns) = False Then Return False

                '####################################################################################
                '####################################################################################
                If Me.Ipv6Enable.Equals(.Ipv6Enable) = False Then Return False
                If Me.Ipv6Address.Equals(.Ipv6Address) = False Then Return False
                If Me.Ipsec.Equals(.Ipsec) = False Then Return False
                '####################################################################################
                '####################################################################################
            End With

            Return True
        End Function

#End Region

#Region "PropertieLogic"

        ''' <summary>
        ''' IPv6がOn or Offかどうか確認する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' On
                If myIpv6Enable = Ipv6Enable_On Then
                    ' The getter is True only for "On"; any other text, including "" and Nothing,
                    ' reads as False.
                    Return True
                End If

                ' Off.
                Return False
            End Get

            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after a write the getter
                ' returns the value just set.
                If value Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
