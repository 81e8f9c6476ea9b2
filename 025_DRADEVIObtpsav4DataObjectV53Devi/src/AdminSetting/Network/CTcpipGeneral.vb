' Groups the general TCP/IP settings: an enable string, the IPv4 address, DNS, the IPv6 switch,
' the IPv6 address and IPsec. It is serialized under the "TcpipGeneral" type name. Copy gives a
' deep copy by calling each child's own Copy, and Equals delegates to each child's Equals,
' stopping at the first mismatch. IsIpv6Enable is an XmlIgnore Boolean view over the "On"/"Off"
' text held in Ipv6Enable.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ' *********************************************************************************
    '	tcp/ip設定一般オブジェクト定義クラス
    '
    '	機能：tcp/ip設定一般の情報を格納する
    '	補足：
    ' *********************************************************************************
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="TcpipGeneral")> _
    Public Class CTcpipGeneral

        Private myEnable As String = "False"
        ''' <summary>
        ''' The child objects are created when the instance is created. Copy and Equals call members
        ''' on them without checking, so they must not be set to Nothing.
        ''' </summary>
        Private myAddress As New CTCPAddress
        Private myDns As New CDns
        ''' <summary>
        ''' IPv6 starts as "On". The constant is declared a few lines below, which Visual Basic
        ''' allows.
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On
        Private myIpv6Address As New CIpv6Address    'IPv6 Address
        Private myIpsec As New CIpsec      'Ipsec

        ''' <summary>
        ''' These two texts are the only values the IsIpv6Enable setter writes. The getter matches
        ''' only the first one.
        ''' </summary>
        Const Ipv6Enable_On As String = "On"
        Const Ipv6Enable_Off As String = "Off"
        '==================================================
        'プロパティ定義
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

        'IPv6 Enable
        Public Property Ipv6Enable() As String
            Get
                Return myIpv6Enable
            End Get
            Set(ByVal Value As String)
                myIpv6Enable = Value
            End Set
        End Property

        'IPv6 Address
        Public Property Ipv6Address() As CIpv6Address
            Get
                Return myIpv6Address
            End Get
            Set(ByVal Value As CIpv6Address)
                Me.myIpv6Address = Value
            End Set
        End Property

        'Ipsec
        Public Property Ipsec() As CIpsec
            Get
                Return myIpsec
            End Get
            Set(ByVal Value As CIpsec)
                Me.myIpsec = Value
            End Set
        End Property
        '==================================================
        'Function Name : Copy
        '
        '機能 : オブジェクトのコピーを行う
        '
        'Parameter : None
        'Return : 自身 copyできた
        '
        '機能説明 : 自身をcopyする
        '
        '備考 :
        '==================================================
        Public Function Copy() As CTcpipGeneral
            Dim wkObj As New CTcpipGeneral

            With wkObj
                .Enable = Enable
                ' Calling each child's Copy keeps the new object from sharing mutable sub-objects
                ' with this one. Editing the copy's address therefore leaves the original
                ' unchanged.
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy
            End With

            Return wkObj

        End Function

        '==================================================
        'Function Name : Equals
        '機能 : 比較を行う
        '
        'Parameter : Equals元の値
        'Return : 比較結果 True(同一）　False（異なる）
        '
        '機能説明 : 自身と比較元を比較する
        '
        '備考 :　
        '==================================================
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            ' objInfo must not be Nothing, because the first member access on it would throw. The
            ' string members are compared ordinally and the child objects through their own
            ' Equals.
            With objInfo

                If Enable.Equals(.Enable) = False Then
                    ' Exit Function returns the Boolean default False, so each failed check ends
                    ' the method with False.
                    Exit Function
                End If

                If Address.Equals(.Address) = False Then
                    Exit Function
                End If

                If Dns.Equals(.Dns) = False Then
                    Exit Function
                End If

                If Ipv6Enable.Equals(.Ipv6Enable) = False Then
                    Exit Function
                End If

                If Ipv6Address.Equals(.Ipv6Address) = False Then
                    Exit Function
                End If

                If Ipsec.Equals(.Ipsec) = False Then
                    Exit Function
                End If
            End With

            Return True
        End Function


        'for check with Data Object

        <XmlIgnore()> _
        Public Property IsIpv6Enable() As Boolean
            Get
                '  OnならTrue、それ以外 false
                If myIpv6Enable = Ipv6Enable_On Then
                    ' Only the exact text "On" counts as enabled. "on" or "Off" or any other value
                    ' reads as False, which is stricter than the WebDav flags that treat anything
                    ' but "Off" as on.
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal Value As Boolean)
                '  Trueの場合は、Onに設定する falseの場合は、offに設定する
                If Value = True Then
                    ' The setter always normalizes the field to one of the two constants, whatever
                    ' text it held before.
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property

    End Class
End Namespace
