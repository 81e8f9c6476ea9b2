' Holds one IPv6 interface setting as XML-serializable strings. Auto-configuration and DHCP are
' kept as the flag texts COMMON_ON or COMMON_OFF, while addresses, prefix length and gateway are
' raw text that nothing here validates. The constructor fills every field, so a new instance can
' be copied and compared straight away. Copy and Equals walk the same six string properties.
' IsAuto and IsDhcp are Boolean views over the two flag strings, and XmlIgnore keeps them out of
' the serialized form.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
<XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
Public Class CIpv6Address

#Region "Member"
    ''' <summary>
    ''' IsAuto compares this with COMMON_OFF; any other text, including an empty string, reads as
    ''' enabled.
    ''' </summary>
    Private myAuto As String    '自動設定
    ''' <summary>
    ''' IsDhcp treats only COMMON_ON as enabled, and rewrites an empty value to COMMON_OFF when
    ''' read.
    ''' </summary>
    Private myDhcp As String    'DHCP
    Private myGlobalAddress As String   'グローバルアドレス
    Private myPrefixLength As String    'プレフィックス長
    Private myLinkLocalAddress As String    'リンクローカルアドレス
    Private myGatewayAddress As String  'ゲートウェイアドレス
#End Region

    ''' <summary>
    ''' These are the only flag texts that the IsAuto and IsDhcp setters write.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#Region "DataProperty"
    ''' <summary>
    ''' Serialized under the element name Auto, while the property keeps the name AutoInfo; the
    ''' other string properties serialize under their own names.
    ''' </summary>
    <XmlElement(ElementName:="Auto")> _
    Public Property AutoInfo() As String
        Get
            Return Me.myAuto
        End Get
        Set(ByVal Value As String)
            Me.myAuto = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored exactly as given, with no address syntax check, and Equals compares it as exact text.
    ''' </summary>
    Public Property GlobalAddress() As String
        Get
            Return Me.myGlobalAddress
        End Get
        Set(ByVal Value As String)
            Me.myGlobalAddress = Value
        End Set
    End Property
    Public Property Dhcp() As String
        Get
            Return Me.myDhcp
        End Get
        Set(ByVal Value As String)
            Me.myDhcp = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text, so a prefix such as 64 is the string "64"; Equals compares texts, so "064" and
    ''' "64" are unequal.
    ''' </summary>
    Public Property PrefixLength() As String
        Get
            Return Me.myPrefixLength
        End Get
        Set(ByVal Value As String)
            Me.myPrefixLength = Value
        End Set
    End Property
    Public Property LinkLocalAddress() As String
        Get
            Return Me.myLinkLocalAddress
        End Get
        Set(ByVal Value As String)
            Me.myLinkLocalAddress = Value
        End Set
    End Property
    Public Property GatewayAddress() As String
        Get
            Return Me.myGatewayAddress
        End Get
        Set(ByVal Value As String)
            Me.myGatewayAddress = Value
        End Set
    End Property


#End Region

#Region "Constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'メンバの初期化
        Me.myAuto = CIpv6Address.COMMON_ON
        ' These defaults make IsAuto True and IsDhcp False. Using empty strings rather than
        ' Nothing lets Equals call String.Equals on every field of a fresh instance.
        Me.myDhcp = CIpv6Address.COMMON_OFF
        Me.myGlobalAddress = ""
        Me.myPrefixLength = ""
        Me.myLinkLocalAddress = ""
        Me.myGatewayAddress = ""

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' インスタンス複製
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CIpv6Address

        'インスタンス生成
        Dim objCopy As New CIpv6Address()

        ' Assigns each field through its public property; strings are immutable, so sharing them
        ' with the copy is harmless.
        With objCopy
            .AutoInfo = Me.AutoInfo
            .Dhcp = Me.Dhcp
            .GlobalAddress = Me.GlobalAddress
            .PrefixLength = Me.PrefixLength
            .LinkLocalAddress = Me.LinkLocalAddress
            .GatewayAddress = Me.GatewayAddress
        End With

        Return objCopy

    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' メンバごと比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト(CIpv6Address型)</param>
    ''' <returns>False:不一致、True:一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIpv6Address) As Boolean

        'On MSした場合、型付変数に代入する
        Dim objComp As CIpv6Address = objInfo

        ' Checks fields in a fixed order and returns False at the first difference. String.Equals
        ' is ordinal and case-sensitive, so "On" and "ON" differ. objInfo and every field of this
        ' instance must be non-Nothing, because each check dereferences them.
        If Me.AutoInfo.Equals(objComp.AutoInfo) = False Then
            Return False
        End If

        If Me.Dhcp.Equals(objComp.Dhcp) = False Then
            Return False
        End If

        If Me.GlobalAddress.Equals(objComp.GlobalAddress) = False Then
            Return False
        End If

        If Me.PrefixLength.Equals(objComp.PrefixLength) = False Then
            Return False
        End If

        If Me.LinkLocalAddress.Equals(objComp.LinkLocalAddress) = False Then
            Return False
        End If

        If Me.GatewayAddress.Equals(objComp.GatewayAddress) = False Then
            Return False
        End If

        'すべて一致した場合
        objComp = Nothing
        Return True
    End Function
#End Region


#Region "戻り値実装プロパティ"


    ''' <summary>
    ''' 自動設定
    ''' </summary>
    ''' <value>Boolean型</value>
    ''' <returns>Boolean型</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAuto() As Boolean
        Get
            ' Only the COMMON_OFF text yields False, so an unexpected value such as "Yes", or an
            ' empty string, reads as auto-configuration on.
            If Me.myAuto = CIpv6Address.COMMON_OFF Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes the normalized flag text, so after IsAuto = False the serialized Auto element
            ' holds COMMON_OFF.
            If value = True Then
                Me.myAuto = CIpv6Address.COMMON_ON
            Else
                Me.myAuto = CIpv6Address.COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' DHCP
    ''' </summary>
    ''' <value>Boolean型</value>
    ''' <returns>Boolean型</returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDhcp() As Boolean
        Get
            ' This getter has a side effect: an empty or Nothing Dhcp is rewritten to COMMON_OFF,
            ' so reading IsDhcp can change what Dhcp returns, serializes and compares in Equals.
            If (Me.myDhcp = Nothing) OrElse (Me.myDhcp.Length = 0) Then
                Me.myDhcp = CIpv6Address.COMMON_OFF
            End If
            ' Unlike IsAuto, unknown text defaults to False here: "Yes" reads as DHCP off, because
            ' only COMMON_ON matches.
            If Me.myDhcp = CIpv6Address.COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            'Dhcp
            If Value = True Then
                Me.myDhcp = CIpv6Address.COMMON_ON
            Else 'Off
                Me.myDhcp = CIpv6Address.COMMON_OFF
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
