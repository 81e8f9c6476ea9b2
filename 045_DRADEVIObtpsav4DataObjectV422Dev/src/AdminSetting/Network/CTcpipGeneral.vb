' Groups the general TCP/IP settings. These are an enable flag, IPv4 address and DNS objects, an
' IPv6 on/off flag with its address object, and IPsec settings. The nested objects are created
' with the instance. Copy passes each nested object through its own Copy, and Equals compares the
' flags and delegates to each nested Equals. Enable is stored as "True" or "False" text, while
' Ipv6Enable uses "On" or "Off". IsIpv6Enable converts the IPv6 text to a Boolean outside the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Serialized under the XML type name TcpipGeneral.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral
        ' Enable
        Private myEnable As String = "False"
        ' TCP/IPアドレス設定
        Private myAddress As CTCPAddress = New CTCPAddress
        ' DNS設定
        Private myDns As CDns = New CDns

#Region "<プロパティ>"

        ''' <summary>機能設定:Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>TCP/IPアドレス設定</summary>
        Public Property Address() As CTCPAddress
            Get
                ' Returns the held CTCPAddress reference, so edits through it change this
                ' instance.
                Return myAddress
            End Get
            Set(ByVal value As CTCPAddress)
                myAddress = value
            End Set
        End Property
        ''' <summary>DNS設定</summary>
        Public Property Dns() As CDns
            Get
                Return myDns
            End Get
            Set(ByVal value As CDns)
                myDns = value
            End Set
        End Property

        ''' <summary>IPv6:Ipv6Enable</summary>
        Public Property Ipv6Enable() As String
            Get
                ' Starts as "On", so IPv6 is enabled on a new instance, unlike Enable, which
                ' starts as "False".
                Return myIpv6Enable
            End Get
            Set(ByVal value As String)
                myIpv6Enable = value
            End Set
        End Property
        ''' <summary>
        ''' Declared after its property; the constant it reads is a compile-time value, so this
        ''' placement does not affect the initial value.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On

        ''' <summary>IPv6:Ipv6Enable On</summary>
        Private Const Ipv6Enable_On As String = "On"
        ''' <summary>IPv6:Ipv6Enable Off</summary>
        Private Const Ipv6Enable_Off As String = "Off"
        ''' <summary>IPv6:Ipv6アドレス設定</summary>
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal value As CIpv6Address)
                myIpv6Address = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it without a null check.
        ''' </summary>
        Private myIpv6Address As CIpv6Address = New CIpv6Address
#End Region

        '*********************************************************************************
        'Method  :New
        'Function:コンストラクタ
        'Argument:なし
        'Return  :なし   
        'Comment :TCP/IP初期化処理 ※手動入力
        '*********************************************************************************
        Public Sub New()

        End Sub

        '*********************************************************************************
        'Method  :Copy
        'Function:インスタンス内容複製
        'Argument:なし
        'Return  :CTcpipGeneral   
        'Comment :インスタンスのコピー
        '*********************************************************************************
        Public Function Copy() As CTcpipGeneral
            ' A fresh instance supplies the defaults, and each member is then overwritten.
            Dim myInstance As CTcpipGeneral = New CTcpipGeneral
            With myInstance
                .Enable = Enable
                ' The address, DNS, IPv6 address and IPsec objects all go through their own Copy
                ' methods rather than assigning this instance's references.
                .Address = Address.Copy
                .Dns = Dns.Copy

                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy()

                ' IPsec is duplicated too, even though its property is declared at the end of the
                ' class.
                .Ipsec = Ipsec.Copy()

            End With
            Return myInstance
        End Function
        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CTcpipGeneral:判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う オブジェクトの場合,オブジェクトの比較メソッドを使用
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' objInfo must not be Nothing, and this instance's members must be non-null, or a
            ' NullReferenceException is raised.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                ' Inside the With block, Me. names this instance, while .Address is the
                ' argument's.
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If

                If Dns.Equals(.Dns) = False Then
                    Return False
                End If

                If Ipv6Enable.Equals(.Ipv6Enable) = False Then
                    Return False
                End If
                If Ipv6Address.Equals(.Ipv6Address) = False Then
                    Return False
                End If

                If Ipsec.Equals(.Ipsec) = False Then
                    Return False
                End If
            End With
            Return True
        End Function


        ''' <summary>IPv6:Show Enable </summary>
        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only a stored value equal to "On" reads True; "Off", "on", an empty string or
                ' Nothing all read False.
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Always writes "On" or "Off", so after any set the XML carries one of those two
                ' values.
                If value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

        ''' <summary>Ipsec</summary>
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal value As CIpsec)
                myIpsec = value
            End Set
        End Property
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it without a null check.
        ''' </summary>
        Private myIpsec As CIpsec = New CIpsec

    End Class


End Namespace
