' Holds one IPv6 address setup as text: automatic and DHCP switches stored as On/Off, plus global,
' link-local and gateway addresses and a prefix length. Copy and Equals cover all six fields in
' the same order, and IsAuto and IsDhcp give Boolean views of the two switches. The two views
' treat unset text differently. IsAuto counts anything but "Off" as on, while IsDhcp rewrites an
' empty value to "Off" and counts it as off.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' Ipv6アドレス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
        Public Class CIpv6Address
            ''' <summary>
            ''' 自動取得
            ''' </summary>
            ''' <remarks></remarks>
            Private myAuto As String = COMMON_ON
            ''' <summary>
            ''' DHCP設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myDhcp As String = COMMON_OFF
            ''' <summary>
            ''' ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <remarks></remarks>
            Private myGlobalAddress As String = ""
            ''' <summary>
            ''' プレフィックス長
            ''' </summary>
            ''' <remarks></remarks>
            Private myPrefixLength As String = ""
            ''' <summary>
            ''' ｴﾘｱアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myLinkLocalAddress As String = ""
            ''' <summary>
            ''' ｹﾞｰﾄｳｪｲアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myGatewayAddress As String = ""
            ''' <summary>有効/無効：有効</summary>
            Public Const COMMON_ON As String = "On"
            ''' <summary>有効/無効：無効</summary>
            Public Const COMMON_OFF As String = "Off"

            ''' <summary>
            ''' In code the property is AutoInfo, but it is written to and read from XML as the
            ''' element Auto, so renaming the property leaves the serialized form unchanged while
            ''' this attribute stays.
            ''' </summary>
            <XmlElement(ElementName:="Auto")> _
            Public Property AutoInfo() As String
                Get
                    Return (Me.myAuto)
                End Get
                Set(ByVal Value As String)
                    Me.myAuto = Value
                End Set
            End Property

            ''' <summary>
            ''' ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ
            ''' </summary>
            ''' <value>ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ</value>
            ''' <returns>ｸﾞﾛｰﾊﾞﾙIPｱﾄﾞﾚｽ</returns>
            ''' <remarks></remarks>
            Public Property GlobalAddress() As String
                Get
                    Return (Me.myGlobalAddress)
                End Get
                Set(ByVal Value As String)
                    ' Stored exactly as given; no address format is checked here.
                    Me.myGlobalAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' DHCP設定
            ''' </summary>
            ''' <value>DHCP設定</value>
            ''' <returns>DHCP設定</returns>
            ''' <remarks></remarks>
            Public Property Dhcp() As String
                Get
                    Return (Me.myDhcp)
                End Get
                Set(ByVal Value As String)
                    ' Dhcp exposes the raw text, so assigning "true" here makes IsDhcp read False.
                    Me.myDhcp = Value
                End Set
            End Property
            ''' <summary>
            ''' プレフィックス長
            ''' </summary>
            ''' <value>プレフィックス長</value>
            ''' <returns>プレフィックス長</returns>
            ''' <remarks></remarks>
            Public Property PrefixLength() As String
                Get
                    Return (Me.myPrefixLength)
                End Get
                Set(ByVal Value As String)
                    ' The prefix length is kept as text and never parsed, so a value such as "64"
                    ' or an empty string is stored unchanged.
                    Me.myPrefixLength = Value
                End Set
            End Property
            ''' <summary>
            ''' ｴﾘｱアドレス
            ''' </summary>
            ''' <value>ｴﾘｱアドレス</value>
            ''' <returns>ｴﾘｱアドレス</returns>
            ''' <remarks></remarks>
            Public Property LinkLocalAddress() As String
                Get
                    Return (Me.myLinkLocalAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myLinkLocalAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' ｹﾞｰﾄｳｪｲアドレス
            ''' </summary>
            ''' <value>ｹﾞｰﾄｳｪｲアドレス</value>
            ''' <returns>ｹﾞｰﾄｳｪｲアドレス</returns>
            ''' <remarks></remarks>
            Public Property GatewayAddress() As String
                Get
                    Return (Me.myGatewayAddress)
                End Get
                Set(ByVal Value As String)
                    Me.myGatewayAddress = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Does nothing beyond the field initializers, which start Auto as On, DHCP as Off
                ' and every address and the prefix length empty.
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CIpv6Address オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CIpv6Address
                ' Builds a new instance and copies the six text fields; since strings are
                ' immutable, sharing them keeps the source and the copy independent.
                Dim dstCIpv6Address As New CIpv6Address
                With dstCIpv6Address
                    .AutoInfo = Me.AutoInfo
                    .Dhcp = Me.Dhcp
                    .GlobalAddress = Me.GlobalAddress
                    .PrefixLength = Me.PrefixLength
                    .LinkLocalAddress = Me.LinkLocalAddress
                    .GatewayAddress = Me.GatewayAddress
                End With
                Return dstCIpv6Address
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CIpv6Address) As Boolean
                ' Compares the six fields in declaration order with case-sensitive String.Equals
                ' and returns False at the first mismatch; objInfo and each field must not be
                ' Nothing.
                With objInfo
                    If Me.AutoInfo.Equals(.AutoInfo) = False Then Return (False)
                    If Me.Dhcp.Equals(.Dhcp) = False Then Return (False)
                    If Me.GlobalAddress.Equals(.GlobalAddress) = False Then Return (False)
                    If Me.PrefixLength.Equals(.PrefixLength) = False Then Return (False)
                    If Me.LinkLocalAddress.Equals(.LinkLocalAddress) = False Then Return (False)
                    If Me.GatewayAddress.Equals(.GatewayAddress) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' 自動取得を設定または取得します
            ''' </summary>
            ''' <value> True:On / False:Off
            ''' <para>Auto取得:Boolean</para></value>
            ''' <returns> True:On / False:Off
            ''' <para>Auto取得:Boolean</para></returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsAuto() As Boolean
                Get
                    ' VB string comparison treats Nothing as empty, so only the exact text "Off"
                    ' gives False. "", Nothing or "off" all read True, and nothing is written
                    ' back.
                    If Me.myAuto = COMMON_OFF Then
                        Return (False)
                    End If
                    Return (True)
                End Get
                Set(ByVal Value As Boolean)
                    If Value Then
                        Me.myAuto = COMMON_ON
                    Else
                        Me.myAuto = COMMON_OFF
                    End If
                End Set
            End Property
            ''' <summary>
            ''' DHCP設定を設定または取得します
            ''' </summary>
            ''' <value>True:On / False:Off</value>
            ''' <returns>True:On / False:Off</returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsDhcp() As Boolean
                Get
                    ' VB's = treats Nothing as an empty string, so both Nothing and "" match here
                    ' and are rewritten to Off. A Dhcp of "" therefore reads False and then
                    ' serializes as "Off".
                    If Me.myDhcp = Nothing OrElse Me.myDhcp.Length = 0 Then Me.myDhcp = COMMON_OFF
                    ' Only the exact text "On" returns True; any other value, including "on",
                    ' returns False and stays as it is.
                    If Me.myDhcp = COMMON_ON Then
                        Return (True)
                    End If
                    Return (False)
                End Get
                Set(ByVal Value As Boolean)
                    ' Both setters always store the exact constants, so a value written through a
                    ' Boolean view reads back the same way.
                    If Value Then
                        Me.myDhcp = COMMON_ON
                    Else
                        Me.myDhcp = COMMON_OFF
                    End If
                End Set
            End Property

        End Class

End Namespace
