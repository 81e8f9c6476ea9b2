' Holds the SNMP settings for XML serialization under the type name Snmp. The on/off switches, v3
' security levels, authentication and encryption choices, UDP port and context name are strings,
' and two user lists and a trap object are nested objects. The six switch fields store
' "True"/"False" text, which the XmlIgnore'd Is* properties convert with CBool and CStr. The
' level, auth and encryption fields are meant to hold the public constants. Copy and Equals walk
' the same fifteen values in the same order and hand the three nested objects to their own Copy
' and Equals, so a new member needs an entry in both.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
''' <summary>
''' 機能：SNMP 設定項目クラス
''' 備考：
''' </summary>
<XmlType(TypeName:="Snmp")> _
Public Class CSnmp

#Region "定数"
    ''' <summary>
    ''' 読み取りユーザー設定情報最大登録数
    ''' </summary>
    Public Const CommunityList_Max As Integer = 2

    ''' <summary>
    ''' 書き込みユーザー設定情報最大登録数
    ''' </summary>
    Public Const UserList_Max As Integer = 3

    ''' <summary> 
    ''' 取得セキュリティレベル  
    ''' </summary> 
    Public Const ReadUserSecurityLevel_None As String = "None"
    ''' <summary> 
    ''' 取得セキュリティレベル  
    ''' </summary> 
    Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary> 
    ''' 取得セキュリティレベル  
    ''' </summary> 
    Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

    ''' <summary> 
    ''' 書き込みセキュリティレベル  
    ''' </summary> 
    Public Const WriteUserSecurityLevel_None As String = "None"
    ''' <summary> 
    ''' 書き込みセキュリティレベル  
    ''' </summary> 
    Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary> 
    ''' 書き込みセキュリティレベル  
    ''' </summary> 
    Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

    ''' <summary> 
    ''' SNMPv3 認証方式
    ''' </summary> 
    Public Const Snmpv3AuthType_MD5 As String = "Md5"
    ''' <summary> 
    ''' SNMPv3 認証方式
    ''' </summary> 
    Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

    ''' <summary> 
    ''' 暗号化プロトコル
    ''' </summary> 
    Public Const Snmpv3Encryption_DES As String = "Des"
    ''' <summary> 
    ''' 暗号化プロトコル
    ''' </summary> 
    Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region

#Region " Property宣言"
    ''' <summary>
    ''' SNMP使用設定
    ''' </summary>
    Private myEnable As String = "False"

    ''' <summary>
    ''' SNMP v1/v2c使用設定
    ''' </summary>
    Private myEnableSnmpV1V2 As String = "False"

    ''' <summary>
    ''' SNMP v3使用設定
    ''' </summary>
    Private myEnableSnmpV3 As String = "False"

    ''' <summary>
    ''' 設定：SNMP v1使用
    ''' </summary>
    Private myEnableSnmpV1 As String = "False"

    ''' <summary>
    ''' このデバイスへの書込みを許可
    ''' </summary>
    Private myWriteCommunityPermission As String = "True"

    ''' <summary>
    ''' 検出するユーザー
    ''' </summary>
    Private myEnableDiscoveryUser As String = "False"

    ''' <summary> 
    ''' 取得セキュリティレベル  
    ''' </summary> 
    Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
    ''' <summary> 
    ''' 書き込みセキュリティレベル  
    ''' </summary> 
    Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None

    ''' <summary> 
    ''' SNMPv3 認証方式  
    ''' </summary> 
    Private mySnmpv3AuthType As String = ""

    ''' <summary> 
    ''' 暗号化プロトコル 
    ''' </summary> 
    Private mySnmpv3Encryption As String = ""

    ''' <summary> 
    ''' UDP通信ポート番号 
    ''' </summary> 
    Private myUdpPortNo As String = ""

    ''' <summary> 
    ''' コンテキスト名
    ''' </summary> 
    Private myContextName As String = ""

    ''' <summary>
    ''' 読み取りユーザー設定情報登録リスト
    ''' </summary>
    Private myCommunityList As New CCommunityList

    ''' <summary>
    ''' 書き込みユーザー設定情報登録リスト
    ''' </summary>
    Private myUserList As New CUserList


    ''' <summary>
    ''' SNMPトラップ
    ''' </summary>
    Private mySnmpTrap As New CSnmpTrap

#End Region

#Region " Method"

    ''' <summary>
    ''' インスタンスをコピーする。
    ''' </summary>
    ''' <returns>コピー元のクローンインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSnmp

        ' Scalar strings are assigned directly, since strings are immutable; the nested objects
        ' are passed through their Copy methods instead of being assigned by reference.
        Dim Clone As New CSnmp
        With Clone
            .Enable = Enable
            .EnableSnmpV1V2 = EnableSnmpV1V2
            .EnableSnmpV3 = EnableSnmpV3
            .EnableSnmpV1 = EnableSnmpV1

            .WriteCommunityPermission = WriteCommunityPermission
            .EnableDiscoveryUser = EnableDiscoveryUser
            .ReadUserSecurityLevel = ReadUserSecurityLevel
            .WriteUserSecurityLevel = WriteUserSecurityLevel
            .Snmpv3AuthType = Snmpv3AuthType
            .Snmpv3Encryption = Snmpv3Encryption
            .UdpPortNo = UdpPortNo
            .ContextName = ContextName
            ' Calls each nested object's own Copy; CUserList.Copy builds a new list and adds a
            ' Copy of each CSnmpUser in order. If any of these properties was set to Nothing, the
            ' call throws NullReferenceException.
            .CommunityList = CommunityList.Copy
            .UserList = UserList.Copy
            .SnmpTrap = SnmpTrap.Copy
        End With

        Copy = Clone

    End Function

    ''' <summary>
    ''' 設定情報の比較を行う。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致、False:不一致</returns>
    ''' <remarks></remarks>
    Public Shadows Function Equals(ByVal objInfo As CSnmp) As Boolean

        ' Uses Shadows, not Overrides, so only calls whose argument is typed CSnmp reach this
        ' method; Object.Equals and hashing keep reference semantics. Nothing as the argument
        ' throws at the first member access.
        With objInfo
            ' The comparison is ordinal and case-sensitive, so "True" and "true" count as
            ' different even though CBool reads both as True.
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then Return False
            If Not Me.EnableSnmpV3.Equals(.EnableSnmpV3) Then Return False
            If Not Me.EnableSnmpV1.Equals(.EnableSnmpV1) Then Return False


            If Not Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) Then Return False
            If Not Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then Return False
            If Not Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then Return False
            If Not Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then Return False
            If Not Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) Then Return False
            If Not Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) Then Return False
            ' The port is compared as text, so "161" and "0161" differ.
            If Not Me.UdpPortNo.Equals(.UdpPortNo) Then Return False
            If Not Me.ContextName.Equals(.ContextName) Then Return False
            ' The three nested objects are compared only after all twelve scalar fields matched,
            ' each by its own Equals.
            If Not Me.CommunityList.Equals(.CommunityList) Then Return False
            ' CUserList.Equals returns False for Nothing or a different count and then compares
            ' entries pairwise by position, so the same users in a different order are unequal.
            If Not Me.UserList.Equals(.UserList) Then Return False
            If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False

        End With

        ' Reached only when all fifteen values matched.
        Return True

    End Function

#End Region

#Region " State Property(IsHogehoge)"

    ''' <summary>SNMP使用  </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool converts "True"/"False" in any letter case and numeric text such as "0" or
            ' "1". An empty string or text like "On" throws InvalidCastException. The "False"
            ' default keeps a new instance readable.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr(Boolean) writes "True" or "False", the same text as the defaults, so setting
            ' through here keeps the field convertible by the getter.
            myEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>SNMP v1/v2c使用  </summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV1V2() As Boolean
        Get
            ' Same CBool conversion as IsEnable; this throws if EnableSnmpV1V2 was given text that
            ' is neither Boolean nor numeric.
            Return CBool(myEnableSnmpV1V2)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV1V2 = CStr(Value)
        End Set
    End Property

    ''' <summary>SNMP v3使用  </summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV3() As Boolean
        Get
            ' Same CBool conversion; text that is neither Boolean nor numeric throws.
            Return CBool(myEnableSnmpV3)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV3 = CStr(Value)
        End Set
    End Property

    ''' <summary>SNMP v1を使用</summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV1() As Boolean
        Get
            ' Same CBool conversion; text that is neither Boolean nor numeric throws.
            Return CBool(myEnableSnmpV1)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV1 = CStr(Value)
        End Set
    End Property

    ''' <summary>このデバイスへの書込みを許可</summary>
    <XmlIgnore()> _
    Public Property IsWriteCommunityPermission() As Boolean
        Get
            ' The field defaults to "True", the only switch in this class that starts enabled.
            Return CBool(myWriteCommunityPermission)
        End Get
        Set(ByVal Value As Boolean)
            myWriteCommunityPermission = CStr(Value)
        End Set
    End Property

    ''' <summary>検出するユーザー</summary>
    <XmlIgnore()> _
    Public Property IsEnableDiscoveryUser() As Boolean
        Get
            ' Same CBool conversion; the "False" default reads as False.
            Return CBool(myEnableDiscoveryUser)
        End Get
        Set(ByVal Value As Boolean)
            myEnableDiscoveryUser = CStr(Value)
        End Set
    End Property

#End Region

#Region " プロパティ"
    ''' <summary>SNMP使用</summary>
    Public Property Enable() As String
        Get
            ' Raw serialized form; values written here are not checked, so an unconvertible string
            ' surfaces only when IsEnable is read.
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>SNMP v1/v2c使用</summary>
    Public Property EnableSnmpV1V2() As String
        Get
            Return myEnableSnmpV1V2
        End Get
        Set(ByVal Value As String)
            myEnableSnmpV1V2 = Value
        End Set
    End Property

    ''' <summary>SNMP v3使用</summary>
    Public Property EnableSnmpV3() As String
        Get
            Return myEnableSnmpV3
        End Get
        Set(ByVal Value As String)
            myEnableSnmpV3 = Value
        End Set
    End Property

    ''' <summary>SNMP v1を使用</summary>
    Public Property EnableSnmpV1() As String
        Get
            Return myEnableSnmpV1
        End Get
        Set(ByVal Value As String)
            myEnableSnmpV1 = Value
        End Set
    End Property

    ''' <summary>このデバイスへの書込みを許可</summary>
    Public Property WriteCommunityPermission() As String
        Get
            Return myWriteCommunityPermission
        End Get
        Set(ByVal Value As String)
            myWriteCommunityPermission = Value
        End Set
    End Property

    ''' <summary>検出するユーザー</summary>
    Public Property EnableDiscoveryUser() As String
        Get
            Return myEnableDiscoveryUser
        End Get
        Set(ByVal Value As String)
            myEnableDiscoveryUser = Value
        End Set
    End Property

    ''' <summary>取得セキュリティレベル</summary>
    Public Property ReadUserSecurityLevel() As String
        Get
            ' Expected to be one of the ReadUserSecurityLevel_ constants, but nothing here
            ' enforces it.
            Return myReadUserSecurityLevel
        End Get
        Set(ByVal Value As String)
            myReadUserSecurityLevel = Value
        End Set
    End Property

    ''' <summary>書き込みセキュリティレベル</summary>
    Public Property WriteUserSecurityLevel() As String
        Get
            ' Expected to be one of the WriteUserSecurityLevel_ constants, which use the same
            ' texts as the read levels; nothing enforces it.
            Return myWriteUserSecurityLevel
        End Get
        Set(ByVal Value As String)
            myWriteUserSecurityLevel = Value
        End Set
    End Property

    ''' <summary>SNMPv3 認証方式</summary>
    Public Property Snmpv3AuthType() As String
        Get
            ' Starts empty rather than as a Snmpv3AuthType_ constant, and Equals treats empty and
            ' a set value as different like any other string.
            Return mySnmpv3AuthType
        End Get
        Set(ByVal Value As String)
            mySnmpv3AuthType = Value
        End Set
    End Property

    ''' <summary>暗号化プロトコル</summary>
    Public Property Snmpv3Encryption() As String
        Get
            ' Starts empty; the intended values are the Snmpv3Encryption_ constants.
            Return mySnmpv3Encryption
        End Get
        Set(ByVal Value As String)
            mySnmpv3Encryption = Value
        End Set
    End Property

    ''' <summary>UDP通信ポート番号</summary>
    Public Property UdpPortNo() As String
        Get
            ' The port number is kept as text with an empty default, and no numeric or range check
            ' happens here.
            Return myUdpPortNo
        End Get
        Set(ByVal Value As String)
            myUdpPortNo = Value
        End Set
    End Property

    ''' <summary>コンテキスト名</summary>
    Public Property ContextName() As String
        Get
            Return myContextName
        End Get
        Set(ByVal Value As String)
            myContextName = Value
        End Set
    End Property

    ''' <summary>
    ''' 読み取りユーザー設定情報登録リスト
    ''' </summary>
    ''' <returns>読み取りユーザー設定情報登録リストストリング</returns>
    Public Property CommunityList() As CCommunityList
        Get
            ' Returns the live list, so changes made through it alter this instance; Copy gives a
            ' detached one.
            Return myCommunityList
        End Get
        Set(ByVal Value As CCommunityList)
            ' Nothing is accepted here but makes Copy and Equals throw NullReferenceException.
            myCommunityList = Value
        End Set
    End Property

    ''' <summary>
    ''' 書き込みユーザー設定情報登録リスト
    ''' </summary>
    ''' <returns>書き込みユーザー設定情報登録リストストリング</returns>
    Public Property UserList() As CUserList
        Get
            ' Returns the live list; Add or Insert through it change this instance.
            Return myUserList
        End Get
        Set(ByVal Value As CUserList)
            myUserList = Value
        End Set
    End Property

    ''' <summary>
    ''' SNMPトラップ
    ''' </summary>
    ''' <returns>SNMPトラップストリング</returns>
    Public Property SnmpTrap() As CSnmpTrap
        Get
            Return mySnmpTrap
        End Get
        Set(ByVal Value As CSnmpTrap)
            ' Nothing is accepted here, but Copy and Equals then throw when they reach SnmpTrap.
            mySnmpTrap = Value
        End Set
    End Property

#End Region

End Class
End Namespace
