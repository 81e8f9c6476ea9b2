' Holds the SNMP part of the network admin settings as an XML-serialisable object. Its switches
' are stored as the strings "True"/"False" and exposed to code through Boolean Is* wrappers marked
' XmlIgnore, so only the string form reaches the XML. The community list, the SNMPv3 user list and
' the trap settings are nested Parameter objects, which are reached through their own Copy and
' Equals. Copy builds a new instance field by field, and Equals compares the same fields in the
' same order, stopping at the first difference. Both methods have to be extended together when a
' property is added.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のSNMP情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CSnmp
    ''' <summary>
    ''' SNMPを使用する
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool parses the stored text without regard to case, so "true" and "True" both give
            ' True. Empty text, or a value such as "On", throws InvalidCastException instead of
            ' reading as False.
            Return CBool(Me.Enable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr of a Boolean always writes "True" or "False", so a value set here round-trips
            ' through the getter and matches Boolean.TrueString or FalseString.
            Me.Enable = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' This is the serialised form of IsEnable. It defaults to "False", so a new instance has SNMP
    ''' off until the XML or the wrapper sets it.
    ''' </summary>
    Public Property Enable() As String = Boolean.FalseString
    ''' <summary>
    ''' SNMPv1,SNMPv2を使用する
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsEnableSnmpV1V2() As Boolean
        Get
            ' Every switch in this class follows the IsEnable pattern, so the same parsing rules
            ' and exceptions apply.
            Return CBool(Me.EnableSnmpV1V2)
        End Get
        Set(ByVal Value As Boolean)
            Me.EnableSnmpV1V2 = CStr(Value)
        End Set
    End Property
    Public Property EnableSnmpV1V2() As String = Boolean.FalseString
    ''' <summary>
    ''' SNMPv3を使用する
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsEnableSnmpV3() As Boolean
        Get
            Return CBool(Me.EnableSnmpV3)
        End Get
        Set(ByVal Value As Boolean)
            Me.EnableSnmpV3 = CStr(Value)
        End Set
    End Property
    Public Property EnableSnmpV3() As String = Boolean.FalseString
    ''' <summary>
    ''' SNMPv1を使用する
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsEnableSnmpV1() As Boolean
        Get
            Return CBool(Me.EnableSnmpV1)
        End Get
        Set(ByVal Value As Boolean)
            Me.EnableSnmpV1 = CStr(Value)
        End Set
    End Property
    Public Property EnableSnmpV1() As String = Boolean.FalseString
    ''' <summary>
    ''' SNMP Community本機能の書き込み権限を有効にする
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsWriteCommunityPermission() As Boolean
        Get
            Return CBool(Me.WriteCommunityPermission)
        End Get
        Set(ByVal Value As Boolean)
            Me.WriteCommunityPermission = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other switches, this one starts as "True". A new CSnmp therefore reports
    ''' IsWriteCommunityPermission = True even while Enable is "False".
    ''' </summary>
    Public Property WriteCommunityPermission() As String = Boolean.TrueString
    ''' <summary>
    ''' ディスカバリユーザを有効にする
    ''' </summary>
    ''' <remarks></remarks>
    <XmlIgnoreAttribute()> _
    Public Property IsEnableDiscoveryUser() As Boolean
        Get
            Return CBool(Me.EnableDiscoveryUser)
        End Get
        Set(ByVal Value As Boolean)
            Me.EnableDiscoveryUser = CStr(Value)
        End Set
    End Property
    Public Property EnableDiscoveryUser() As String = Boolean.FalseString
    ''' <summary>
    ''' 参照権限セキュリティレベル。<para>
    ''' "None" - セキュリティレベルなし<para>
    ''' "AuthPassword" - 認証のみ<para>
    ''' "AuthPrivPassword" - 認証と暗号化<para>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>参照権限セキュリティレベル</value>
    ''' <returns>参照権限セキュリティレベル文字列</returns>
    Public Property ReadUserSecurityLevel() As String = ReadUserSecurityLevel_None
    ''' <summary>
    ''' セキュリティレベルなし
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ReadUserSecurityLevel_None As String = "None"
    ''' <summary>
    ''' 認証のみ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary>
    ''' 認証と暗号化
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
    ''' <summary>
    ''' 書き込み権限セキュリティレベル。<para>
    ''' "None" - セキュリティレベルなし<para>
    ''' "AuthPassword" - 認証のみ<para>
    ''' "AuthPrivPassword" - 認証と暗号化<para>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>書き込み権限セキュリティレベル</value>
    Public Property WriteUserSecurityLevel() As String = WriteUserSecurityLevel_None
    ''' <summary>
    ''' セキュリティレベルなし
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WriteUserSecurityLevel_None As String = "None"
    ''' <summary>
    ''' 認証のみ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary>
    ''' 認証と暗号化
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
    ''' <summary>
    ''' UDPポート番号
    ''' </summary>
    ''' <remarks></remarks>
    Public Property UdpPortNo() As String = ""
    ''' <summary>
    ''' SNMPコンテキスト名
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ContextName() As String = ""
    ''' <summary>
    ''' SNMP Community User Listの情報
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>SNMP Community User Listの情報</value>
    ''' <returns>SNMP Community User Listの情報</returns>
    ''' <seealso cref="CCommunityList">CCommunityList</seealso>
    Public Property CommunityList() As New Parameter.CCommunityList
    ''' <summary>
    ''' Communityユーザ登録数上限
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CommunityList_Max As Integer = 2
    ''' <summary>
    ''' SNMPv3 User Listの情報
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>USSNMPv3 User Listの情報</value>
    ''' <returns>SNMPv3 User Listの情報</returns>
    ''' <seealso cref="CUserList">CUserList</seealso>
    Public Property UserList() As New CUserList
    ''' <summary>
    ''' USERユーザ登録数上限
    ''' </summary>
    ''' <remarks></remarks>
    Public Const UserList_Max As Integer = 3
    ''' <summary>
    ''' SNMP Trapの情報
    ''' </summary>
    ''' <remarks></remarks>
    ''' <value>SNMP Trapの情報</value>
    ''' <returns>SNMP Trapの情報</returns>
    ''' <seealso cref="CSnmpTrap">CSnmpTrap</seealso>
    Public Property SnmpTrap() As New Parameter.CSnmpTrap

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSnmp
        ' This starts from a fresh instance whose defaults are all overwritten below, so no
        ' constructor default survives in the copy.
        Dim objAns As New CSnmp
        With objAns
            .Enable = Me.Enable
            .EnableSnmpV1V2 = Me.EnableSnmpV1V2
            .EnableSnmpV3 = Me.EnableSnmpV3
            .EnableSnmpV1 = Me.EnableSnmpV1
            .WriteCommunityPermission = Me.WriteCommunityPermission
            ' Inside the With block the unqualified name still resolves to Me, so this copies the
            ' source value just like the neighbouring lines.
            .EnableDiscoveryUser = EnableDiscoveryUser
            .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
            .WriteUserSecurityLevel = Me.WriteUserSecurityLevel
            .UdpPortNo = Me.UdpPortNo
            .ContextName = Me.ContextName
            ' The nested objects go through their own Copy methods instead of being assigned by
            ' reference. How independent the result is from this instance therefore depends on
            ' those methods.
            .CommunityList = Me.CommunityList.Copy
            .UserList = Me.UserList.Copy
            .SnmpTrap = Me.SnmpTrap.Copy
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクト</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSnmp) As Boolean
        ' objInfo must not be Nothing, and neither may this instance's string properties, or a
        ' NullReferenceException is raised. A Nothing string on the other side simply yields
        ' False.
        Dim objOtherValue As CSnmp = objInfo
        ' String.Equals is ordinal and case-sensitive. For example, "true" against "True" counts
        ' as a difference, although both read as True through IsEnable.
        If Me.Enable.Equals(objOtherValue.Enable) = False Then Return False
        If Me.EnableSnmpV1V2.Equals(objOtherValue.EnableSnmpV1V2) = False Then Return False
        If Me.EnableSnmpV3.Equals(objOtherValue.EnableSnmpV3) = False Then Return False
        If Me.EnableSnmpV1.Equals(objOtherValue.EnableSnmpV1) = False Then Return False
        If Me.WriteCommunityPermission.Equals(objOtherValue.WriteCommunityPermission) = False Then Return False
        If Me.EnableDiscoveryUser.Equals(objOtherValue.EnableDiscoveryUser) = False Then Return False
        ' Security levels are compared as raw strings. The None/AuthPassword/AuthPrivPassword
        ' constants are not checked here, so any text set on the property is copied and compared
        ' as it is.
        If Me.ReadUserSecurityLevel.Equals(objOtherValue.ReadUserSecurityLevel) = False Then Return False
        If Me.WriteUserSecurityLevel.Equals(objOtherValue.WriteUserSecurityLevel) = False Then Return False
        If Me.UdpPortNo.Equals(objOtherValue.UdpPortNo) = False Then Return False
        If Me.ContextName.Equals(objOtherValue.ContextName) = False Then Return False
        ' List and trap comparison is handed to the nested classes' Equals, so those classes
        ' decide what counts as equal there.
        If Me.CommunityList.Equals(objOtherValue.CommunityList) = False Then Return False
        If Me.UserList.Equals(objOtherValue.UserList) = False Then Return False
        If Me.SnmpTrap.Equals(objOtherValue.SnmpTrap) = False Then Return False
        ' This is reached only when every one of the thirteen fields matched.
        Return True
    End Function

End Class
End Namespace
