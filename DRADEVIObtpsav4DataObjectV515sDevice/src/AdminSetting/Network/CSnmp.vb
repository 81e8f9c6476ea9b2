' Represents the SNMP settings screen as the XML type Snmp. On/off flags and SNMPv3 options are
' stored as strings, together with a community list, a user list and a trap object. The flags hold
' the text True or False and are mirrored by Is-prefixed Boolean properties that XmlIgnore keeps
' out of the XML; those properties rely on Visual Basic's implicit conversion between String and
' Boolean. Copy builds a new instance by assigning each string and the Copy of each nested object.
' Equals compares all fifteen fields in turn and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' SNMP設定画面を表すクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        ''' <summary>
        ''' Flag fields start as the text True or False so the Is-prefixed properties can convert
        ''' them. WriteCommunityPermission is the only flag that starts as True.
        ''' </summary>
        Private myEnable As String = "False"                                    ' SNMP設定を持ちます。
        Private myEnableSnmpV1V2 As String = "False"                           ' SNMP V1,V2を持ちます。
        Private myEnableSnmpV3 As String = "False"                             ' SNMP V3を持ちます。
        Private myEnableSnmpV1 As String = "False"
        Private myWriteCommunityPermission As String = "True"
        Private myEnableDiscoveryUser As String = "False"                      ' 探索ユーザの有効/無効を持ちます。
        ''' <summary>
        ''' Both security levels start at None, the same text as the _None constants below.
        ''' </summary>
        Private myReadUserSecurityLevel As String = "None"                     ' RO ユーザのセキュリティレベルを持ちます。
        Private myWriteUserSecurityLevel As String = "None"                    ' RW ユーザのセキュリティレベルを持ちます。
        ''' <summary>
        ''' These four start empty and have no Boolean counterpart, so only their raw strings are
        ''' ever read or written.
        ''' </summary>
        Private mySnmpv3AuthType As String = ""                                 'SNMPV3設定認証タイプを持ちます。
        Private mySnmpv3Encryption As String = ""                               'SNMPV3設定暗号化タイプを持ちます。
        Private myUdpPortNo As String = ""                                      'ポートNoを持ちます。
        Private myContextName As String = ""

        ''' <summary>
        ''' The nested objects are created at declaration so Copy and Equals can call into them
        ''' without a null check.
        ''' </summary>
        Private myCommunityList As New CCommunityList          ' コミュニティリストを持ちます。
        Private myUserList As New CUserList        ' ユーザリストを持ちます。
        Private mySnmpTrap As New CSnmpTrap          ' トラップリストを持ちます。
        Public Const CommunityList_Max As Integer = 2

        Public Const UserList_Max As Integer = 3

        ''' <summary>セキュリティレベル  「パスワード通信なし」</summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリティレベル  「パスワード付き通信」</summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリティレベル  「パスワード暗号通信」</summary>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"


        ''' <summary>セキュリティレベル  「パスワード通信なし」</summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリティレベル  「パスワード付き通信」</summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリティレベル  「パスワード暗号通信」</summary>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"



        ''' <summary>認証アルゴリズム MD5</summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>認証アルゴリズム SHA1</summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        ''' <summary>暗号アルゴリズム DES</summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        ''' <summary>暗号アルゴリズム AES 128bit</summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        ''' <summary>SNMP設定を持ちます。</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>SNMP V1,V2を持ちます。</summary>
        Public Property EnableSnmpV1V2() As String
            Get
                Return Me.myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                Me.myEnableSnmpV1V2 = Value
            End Set
        End Property

        ''' <summary>SNMP V3を持ちます。</summary>
        Public Property EnableSnmpV3() As String
            Get
                Return Me.myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                Me.myEnableSnmpV3 = Value
            End Set
        End Property

        Public Property EnableSnmpV1() As String
            Get
                Return Me.myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                Me.myEnableSnmpV1 = Value
            End Set
        End Property


        ''' <summary>Write Communityパーミッションを持ちます。</summary>
        Public Property WriteCommunityPermission() As String
            Get
                Return Me.myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                Me.myWriteCommunityPermission = Value
            End Set
        End Property

        ''' <summary>探索ユーザの有効/無効を持ちます。</summary>
        Public Property EnableDiscoveryUser() As String
            Get
                Return Me.myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                Me.myEnableDiscoveryUser = Value
            End Set
        End Property

        ''' <summary>RO ユーザのセキュリティレベルを持ちます。</summary>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return Me.myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.myReadUserSecurityLevel = Value
            End Set
        End Property

        ''' <summary>RW ユーザのセキュリティレベルを持ちます。</summary>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return Me.myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>SNMPV3設定認証タイプを持ちます。</summary>
        Public Property Snmpv3AuthType() As String
            Get
                Return Me.mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                Me.mySnmpv3AuthType = Value
            End Set
        End Property
        ''' <summary>SNMPV3設定暗号化タイプを持ちます。</summary>
        Public Property Snmpv3Encryption() As String
            Get
                Return Me.mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                Me.mySnmpv3Encryption = Value
            End Set
        End Property
        ''' <summary> ポートNoを持ちます。</summary>
        Public Property UdpPortNo() As String
            Get
                Return Me.myUdpPortNo
            End Get
            Set(ByVal Value As String)
                Me.myUdpPortNo = Value
            End Set
        End Property
        ''' <summary> コンテキスト名を持ちます。</summary>
        Public Property ContextName() As String
            Get
                Return Me.myContextName
            End Get
            Set(ByVal Value As String)
                Me.myContextName = Value
            End Set
        End Property

        ''' <summary>コミュニティリストを持ちます。</summary>
        Public Property CommunityList() As CCommunityList
            Get
                Return Me.myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                Me.myCommunityList = Value
            End Set
        End Property

        ''' <summary>ユーザリストを持ちます。</summary>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        ''' <summary>トラップリストを持ちます。</summary>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return Me.mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                Me.mySnmpTrap = Value
            End Set
        End Property

        ''' <summary>
        ''' "SNMP設定"のコンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy※DeepCopy済みの自身のインスタンスを返却
        ''' </summary>
        ''' <returns>DeepCopy済みの自身のインスタンス</returns>
        Public Function Copy() As CSnmp
            ' Strings are assigned directly because they are immutable. The three nested objects
            ' receive the results of their own Copy rather than this instance's references.
            Dim ret As New CSnmp

            With ret
                .Enable = Me.Enable
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2
                .EnableSnmpV3 = Me.EnableSnmpV3
                .EnableSnmpV1 = Me.EnableSnmpV1
                .WriteCommunityPermission = Me.WriteCommunityPermission
                .EnableDiscoveryUser = Me.EnableDiscoveryUser
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel
                .Snmpv3AuthType = Me.Snmpv3AuthType
                .Snmpv3Encryption = Me.Snmpv3Encryption
                .UdpPortNo = Me.UdpPortNo
                .ContextName = Me.ContextName
                .CommunityList = Me.CommunityList.Copy
                .UserList = Me.UserList.Copy
                .SnmpTrap = Me.SnmpTrap.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Equalsの実装
        ''' </summary>
        ''' <param name="objInfo">比較の対象</param>
        ''' <returns>比較結果</returns>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                ' Comparisons are ordinal and case-sensitive, so Enable values True and true are
                ' unequal here even though IsEnable reads both as True. A Nothing string field on
                ' this instance raises NullReferenceException.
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
                If Not Me.UdpPortNo.Equals(.UdpPortNo) Then Return False
                If Not Me.ContextName.Equals(.ContextName) Then Return False
                ' The nested objects are compared with their own Equals, and only after all twelve
                ' strings have matched.
                If Not Me.CommunityList.Equals(.CommunityList) Then Return False
                If Not Me.UserList.Equals(.UserList) Then Return False
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With

            '全てのチェックをクリアした場合は"True"を返却する
            Return True
        End Function

        ''' <summary>SNMP設定を持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The string is converted implicitly to Boolean. True or False convert in any
                ' letter case, and a numeric string converts by value, so 0 gives False and 1
                ' gives True. Any other text, including the empty string, raises
                ' InvalidCastException.
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean stores the text True or False. A deserialized value true
                ' becomes True after a round trip through this setter, and the object then
                ' compares unequal in Equals to a copy made before the assignment.
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>SNMP V1,V2を持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same implicit conversion as IsEnable, applied to EnableSnmpV1V2; the default
                ' False text converts to False.
                Return Me.myEnableSnmpV1V2
            End Get
            Set(ByVal Value As Boolean)
                ' Stores True or False text, the spelling of the field's default.
                Me.myEnableSnmpV1V2 = Value
            End Set
        End Property

        ''' <summary>SNMP V3を持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsEnableSnmpV3() As Boolean
            Get
                ' Same implicit conversion; an empty or non-Boolean string raises
                ' InvalidCastException.
                Return Me.myEnableSnmpV3
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV3 = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsEnableSnmpV1() As Boolean
            Get
                ' Same conversion rules as IsEnable.
                Return Me.myEnableSnmpV1
            End Get
            Set(ByVal Value As Boolean)
                ' Stores True or False text, so Equals then sees that exact spelling.
                Me.myEnableSnmpV1 = Value
            End Set
        End Property


        ''' <summary>Write Communityパーミッションを持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
       Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Same implicit conversion; the default text True converts to True.
                Return Me.myWriteCommunityPermission
            End Get
            Set(ByVal Value As Boolean)
                Me.myWriteCommunityPermission = Value
            End Set
        End Property

        ''' <summary>探索ユーザの有効/無効を持ちます。</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Same conversion rules; the default False text reads as False.
                Return Me.myEnableDiscoveryUser
            End Get
            Set(ByVal Value As Boolean)
                ' Stores True or False text, the same spelling as the field's default.
                Me.myEnableDiscoveryUser = Value
            End Set
        End Property

    End Class
End Namespace
