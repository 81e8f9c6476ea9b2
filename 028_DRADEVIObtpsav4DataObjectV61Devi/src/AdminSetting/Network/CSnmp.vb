' Holds the SNMP settings for XML serialization under the type name Snmp. Switches are stored as
' the strings True and False, unlike the On and Off used by the S/MIME settings. Security levels
' and SNMPv3 methods are stored as named strings, alongside three nested objects for communities,
' users and traps. The constructor creates those three objects, Copy replaces them with their own
' copies, and Equals compares them by their own Equals after the twelve string members. The Is*
' properties in the compatibility region convert between these strings and Boolean through the
' same backing fields and are excluded from XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Registers Snmp as the XML type name, so serialized data uses that name instead of the class
    ''' name CSnmp.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Snmp")> _
    Public Class CSnmp

#Region "定数"
        ''' <summary>コミュニティアイテム数の上限数</summary>
        Public Const CommunityList_Max As Integer = 2

        ''' <summary>ユーザ設定の上限数</summary>
        Public Const UserList_Max As Integer = 3

        ''' <summary>
        ''' The read and write security levels share the same three values, so a string such as
        ''' AuthPassword is valid for either property. Both backing fields start as None, which
        ''' matches the None constants.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' SNMPv3 authentication values. SHA1 is spelled Sha_1 with an underscore, unlike the Sha1
        ''' used for S/MIME signature methods, and Equals compares these strings exactly.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        ''' <summary>
        ''' SNMPv3 encryption values. The backing field starts empty, so it matches neither constant
        ''' until a value is assigned.
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region

#Region "変数"
        ''' <summary>SNMP設定が有効であるか示す文字列</summary>
        Private myEnable As String = "False"
        ''' <summary>SNMPv1/v2c設定</summary>
        Private myEnableSnmpV1V2 As String = "False"
        ''' <summary>SNMPv3設定</summary>
        Private myEnableSnmpV3 As String = "False"
        ''' <summary>SNMPv1設定</summary>
        Private myEnableSnmpV1 As String = "False"
        ''' <summary>リモート書込みコミュニティパーミッション可否を示す</summary>
        Private myWriteCommunityPermission As String = "True"
        ''' <summary>ディスカバリユーザ有効フラグ</summary>
        Private myEnableDiscoveryUser As String = "False"
        ''' <summary>リードユーザセキュリティレベル</summary>
        Private myReadUserSecurityLevel As String = "None"
        ''' <summary>ライトユーザセキュリティレベル</summary>
        Private myWriteUserSecurityLevel As String = "None"
        ''' <summary>Snmpv3 認証方式</summary>
        Private mySnmpv3AuthType As String = ""
        ''' <summary>Snmpv3 暗号方式</summary>
        Private mySnmpv3Encryption As String = ""
        ''' <summary>UDPポート番号</summary>
        Private myUdpPortNo As String = ""

        ''' <summary>コンテキスト名</summary>
        Private myContextName As String = ""
        ''' <summary>コミュニティアイテム</summary>
        Private myCommunityList As CCommunityList
        ''' <summary>ユーザ設定リスト</summary>
        Private myUserList As CUserList
        ''' <summary>SNMP Trap設定</summary>
        Private mySnmpTrap As CSnmpTrap
#End Region

#Region "プロパティ"
        ''' <summary>SNMP設定が有効であるか示す文字列</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                ' The string is stored exactly as given. IsEnable later converts it with CBool, so
                ' a value such as On or an empty string makes that getter throw.
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        ''' <summary>SNMPv1/v2c設定</summary>
        Public Property EnableSnmpV1V2() As String
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
            Get
                Return myEnableSnmpV1V2
            End Get
        End Property
        ''' <summary>SNMPv3設定</summary>
        Public Property EnableSnmpV3() As String
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
            Get
                Return myEnableSnmpV3
            End Get
        End Property
        ''' <summary>SNMPv1設定</summary>
        Public Property EnableSnmpV1() As String
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
            Get
                Return myEnableSnmpV1
            End Get
        End Property
        ''' <summary>リモート書込みコミュニティパーミッション可否を示す</summary>
        Public Property WriteCommunityPermission() As String
            Set(ByVal Value As String)
                ' This is the only switch whose field starts as True, so a new instance reports
                ' IsWriteCommunityPermission as True while the other Is* switches read False.
                myWriteCommunityPermission = Value
            End Set
            Get
                Return myWriteCommunityPermission
            End Get
        End Property
        ''' <summary>ディスカバリユーザ有効フラグ</summary>
        Public Property EnableDiscoveryUser() As String
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
            Get
                Return myEnableDiscoveryUser
            End Get
        End Property
        ''' <summary>リードユーザセキュリティレベル</summary>
        Public Property ReadUserSecurityLevel() As String
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
            Get
                Return myReadUserSecurityLevel
            End Get
        End Property
        ''' <summary>ライトユーザセキュリティレベル</summary>
        Public Property WriteUserSecurityLevel() As String
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
            Get
                Return myWriteUserSecurityLevel
            End Get
        End Property
        ''' <summary>Snmpv3 認証方式</summary>
        Public Property Snmpv3AuthType() As String
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
            Get
                Return mySnmpv3AuthType
            End Get
        End Property
        ''' <summary>Snmpv3 暗号方式</summary>
        Public Property Snmpv3Encryption() As String
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
            Get
                Return mySnmpv3Encryption
            End Get
        End Property
        ''' <summary>UDPポート番号</summary>
        Public Property UdpPortNo() As String
            Set(ByVal Value As String)
                ' The port is kept as a string, so no range or number check happens here, and the
                ' empty default is a valid stored value.
                myUdpPortNo = Value
            End Set
            Get
                Return myUdpPortNo
            End Get
        End Property
        ''' <summary>コンテキスト名</summary>
        Public Property ContextName() As String
            Set(ByVal Value As String)
                myContextName = Value
            End Set
            Get
                Return myContextName
            End Get
        End Property
        ''' <summary>コミュニティアイテム</summary>
        Public Property CommunityList() As CCommunityList
            Set(ByVal Value As CCommunityList)
                ' Setting the list here shares the given object by reference; only Copy produces a
                ' separate object. Assigning Nothing makes Copy and Equals throw, because both
                ' call methods on it.
                myCommunityList = Value
            End Set
            Get
                Return myCommunityList
            End Get
        End Property
        ''' <summary>ユーザ設定</summary>
        Public Property UserList() As CUserList
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
            Get
                Return myUserList
            End Get
        End Property
        ''' <summary>SNMPトラップ設定</summary>
        Public Property SnmpTrap() As CSnmpTrap
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
            Get
                Return mySnmpTrap
            End Get
        End Property
#End Region

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Creates the nested objects so that Copy and Equals can call their methods right
            ' after construction. The string fields already have values from their declarations.
            myCommunityList = New CCommunityList()
            myUserList = New CUserList()
            mySnmpTrap = New CSnmpTrap()
        End Sub

        ''' <summary>クローン作成メソッド</summary>
        ''' <returns>コピーされた自身のクローン</returns>
        Public Function Copy() As CSnmp
            ' The new instance starts with declaration defaults and fresh nested objects, and each
            ' of these is then replaced member by member.
            Dim tmp As CSnmp = New CSnmp()
            With tmp
                .Enable = Me.Enable                           ' SNMP設定が有効であるか示す文字列
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2           ' SNMPv1/v2c設定
                .EnableSnmpV3 = Me.EnableSnmpV3               ' SNMPv3設定
                .EnableSnmpV1 = Me.EnableSnmpV1               ' SNMPv1設定
                .WriteCommunityPermission = Me.WriteCommunityPermission
                .EnableDiscoveryUser = Me.EnableDiscoveryUser
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel
                .Snmpv3AuthType = Me.Snmpv3AuthType
                .Snmpv3Encryption = Me.Snmpv3Encryption
                .UdpPortNo = Me.UdpPortNo
                .ContextName = Me.ContextName
                ' The nested objects come from their own Copy methods rather than being assigned
                ' by reference, so the clone does not hold this instance's lists or trap object.
                .CommunityList = Me.CommunityList.Copy()
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
            End With
            Return tmp
        End Function

        ''' <summary>同値比較メソッド</summary>
        ''' <param name="objInfo">設定情報格納クラスオブジェクト</param>
        ''' <returns>True:一致 False:不一致</returns>
        Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' Compares each string member with ordinal, case-sensitive String.Equals and returns
            ' False at the first mismatch, then defers to the nested objects. For example, Enable
            ' True against true returns False at the first line, even though both convert to the
            ' same Boolean. A Nothing objInfo, or a Nothing member on this side, raises
            ' NullReferenceException.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False                           ' SNMP設定が有効であるか示す文字列
                If Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then Return False           ' SNMPv1/v2c設定
                If Me.EnableSnmpV3.Equals(.EnableSnmpV3) = False Then Return False               ' SNMPv3設定
                If Me.EnableSnmpV1.Equals(.EnableSnmpV1) = False Then Return False               ' SNMPv1設定
                If Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then Return False     ' リモート書込みコミュニティパーミッション可否を示す
                If Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then Return False       ' ディスカバリユーザ有効フラグ
                If Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then Return False   ' リードユーザセキュリティレベル
                If Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then Return False ' ライトユーザセキュリティレベル
                If Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then Return False                 ' Snmpv3 認証方式
                If Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then Return False             ' Snmpv3 暗号方式
                If Me.UdpPortNo.Equals(.UdpPortNo) = False Then Return False                     ' UDPポート番号
                If Me.ContextName.Equals(.ContextName) = False Then Return False                 ' コンテキスト名

                ' Equality of the community list, user list and trap settings is decided by those
                ' classes' own Equals methods.
                If Me.CommunityList.Equals(.CommunityList) = False Then Return False             ' コミュニティアイテム
                If Me.UserList.Equals(.UserList) = False Then Return False                       ' ユーザ設定リスト
                If Me.SnmpTrap.Equals(.SnmpTrap) = False Then Return False                       ' SNMP Trap設定
            End With

            Return True
        End Function

#Region " I/F互換用 "
        ''' <summary>SNMP Enableプロパティ</summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field stores the word True or False, the same
                ' words as the field defaults, so the getter's CBool can read them back.
                myEnable = Value
            End Set
            Get
                ' CBool accepts the words True and False, or a numeric string in which zero means
                ' False. Any other string, such as an empty string or On, raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
        End Property
        ''' <summary>SNMPv1/v2c Enableプロパティ</summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = Value
            End Set
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
        End Property
        ''' <summary>SNMPv3 Enableプロパティ</summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = Value
            End Set
            Get
                Return CBool(myEnableSnmpV3)
            End Get
        End Property
        ''' <summary>SNMPv1 Enableプロパティ</summary>
        <XmlIgnore()>
        Public Property IsEnableSnmpV1() As Boolean
            Set(ByVal Value As Boolean)
                myEnableSnmpV1 = Value
            End Set
            Get
                Return CBool(myEnableSnmpV1)
            End Get
        End Property
        ''' <summary>リモート書込みコミュニティパーミッション可否を示す Enableプロパティ</summary>
        <XmlIgnore()>
        Public Property IsWriteCommunityPermission() As Boolean
            Set(ByVal Value As Boolean)
                ' Uses the same string conversion as IsEnable. Because the field is declared as
                ' True, this getter returns True on a new instance.
                myWriteCommunityPermission = Value
            End Set
            Get
                Return CBool(myWriteCommunityPermission)
            End Get
        End Property
        ''' <summary>ディスカバリユーザ有効フラグ Enableプロパティ</summary>
        <XmlIgnore()>
        Public Property IsEnableDiscoveryUser() As Boolean
            Set(ByVal Value As Boolean)
                ' Setting False stores the string False, which equals the declaration default, so
                ' an instance set back to False still matches a new one in Equals for this member.
                myEnableDiscoveryUser = Value
            End Set
            Get
                Return CBool(myEnableDiscoveryUser)
            End Get
        End Property

#End Region

    End Class
End Namespace
