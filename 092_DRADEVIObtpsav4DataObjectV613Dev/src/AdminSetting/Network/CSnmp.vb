' Holds the SNMP agent configuration as an XML-serializable object: on/off switches kept as the
' strings "True" or "False", the security level and SNMPv3 algorithm choices, the UDP port and the
' context name. It also holds nested objects for communities, users and traps. The constructor
' gives every member a value and creates CCommunityList, CUserList and CSnmpTrap, so none of them
' is Nothing on a fresh instance. XmlSerializer works through the string and object properties,
' while the XmlIgnore Is* properties convert the same fields to Boolean with CBool and back with
' Boolean.ToString. Copy and Equals walk every member and hand the nested types to their own Copy
' and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' SNMP設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Snmp")>
    Public Class CSnmp

#Region "Constructor/Destructor"

        ''' <summary>
        ''' コンストラクタ（初期値を含む）
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ''' SNMPサーバーを使用する
            ''' Default="False"
            myEnable = Boolean.FalseString

            ''' SNMP　V1/V2cで通信する
            ''' Default="False"
            myEnableSnmpV1V2 = Boolean.FalseString

            ''' SNMP　V3で通信する
            ''' Default="False"
            myEnableSnmpV3 = Boolean.FalseString

            ''' コミュニティ名の変更を許可する
            ''' Bool = string: Default="True"  Max="False" NotMatchedValueAction="AcceptableWithoutNotification"
            myWriteCommunityPermission = Boolean.TrueString

            ''' SNMPデバイス管理ユーザー名を設定する
            ''' Default="False"
            myEnableDiscoveryUser = Boolean.FalseString

            ''' Read User名 SecurityLevel
            ''' 必要なプロパティなし
            ''' None: Default="_default_"
            myReadUserSecurityLevel = ReadUserSecurityLevel_None

            ''' Write User名 SecurityLevel
            ''' 必要なプロパティなし
            ''' None: Default="_default_"
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None

            ''' SNMPv3 認証アルゴリズム（Authentication Algorithm）
            ''' 必要なプロパティなし
            ''' Default="_default_"
            mySnmpv3AuthType = ""

            ''' SNMPv3 暗号方式（Privacy Encryption）
            ''' 必要なプロパティなし
            ''' Default="_default_"
            mySnmpv3Encryption = ""

            ''' UDP Port No.
            ''' 必要なプロパティなし
            ''' Default="_default_"
            myUdpPortNo = ""

            ''' コンテキスト名
            ''' 必要なプロパティなし
            ''' Default="_default_"
            myContextName = ""

            ''' Communityリスト
            myCommunityList = New Parameter.CCommunityList


            ''' Userリスト
            myUserList = New CUserList

            ''' SNMP　TRAP設定
            mySnmpTrap = New Parameter.CSnmpTrap

        End Sub


#End Region

#Region "Constants"
        ''' <summary>
        ''' Published limits of 2 communities and 3 users. Enforcing them is left to whatever code
        ''' adds entries, since CUserList.Add appends without any count check.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3
        ''' <summary>
        ''' Read and write levels use identical strings, so a value taken from one property is also
        ''' a valid value for the other. Both start at "None".
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' SNMPv3 algorithm strings; note that the SHA constant is "Sha_1", with an underscore. The
        ''' constructor leaves Snmpv3AuthType and Snmpv3Encryption as empty strings, which match
        ''' none of these constants until a caller picks one.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region

#Region "Member Variables"
        ''' SNMPサーバーを使用する
        Private myEnable As String
        ''' SNMP　V1/V2cで通信する
        Private myEnableSnmpV1V2 As String
        ''' SNMP　V3で通信する
        Private myEnableSnmpV3 As String
        ''' コミュニティ名の変更を許可する
        Private myWriteCommunityPermission As String
        ''' SNMPデバイス管理ユーザー名を設定する
        Private myEnableDiscoveryUser As String
        ''' Read User名 SecurityLevel
        Private myReadUserSecurityLevel As String
        ''' Write User名 SecurityLevel
        Private myWriteUserSecurityLevel As String
        ''' SNMP認証アルゴリズム（Authentication Algorithm）
        Private mySnmpv3AuthType As String
        ''' SNMP暗号方式（Privacy Encryption）
        Private mySnmpv3Encryption As String
        ''' UDP Port No.
        Private myUdpPortNo As String
        ''' コンテキスト名
        Private myContextName As String
        ''' Communityリスト
        Private myCommunityList As Parameter.CCommunityList
        ''' User設定
        Private myUserList As CUserList
        ''' SNMP　TRAP設定
        Private mySnmpTrap As Parameter.CSnmpTrap

#End Region

#Region "Methods"
        ''' <summary>
        ''' Strings are assigned directly. CommunityList, UserList and SnmpTrap are replaced by the
        ''' results of their own Copy, so the new object does not share those collections with this
        ''' one. For CUserList, Copy rebuilds the list element by element. If any of the three
        ''' nested members is Nothing, this throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSnmp
            Return New CSnmp() With {
                .Enable = Me.Enable,
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2,
                .EnableSnmpV3 = Me.EnableSnmpV3,
                .WriteCommunityPermission = Me.WriteCommunityPermission,
                .EnableDiscoveryUser = Me.EnableDiscoveryUser,
                .ReadUserSecurityLevel = Me.ReadUserSecurityLevel,
                .WriteUserSecurityLevel = Me.WriteUserSecurityLevel,
                .Snmpv3AuthType = Me.Snmpv3AuthType,
                .Snmpv3Encryption = Me.Snmpv3Encryption,
                .UdpPortNo = Me.UdpPortNo,
                .ContextName = Me.ContextName,
                .CommunityList = Me.CommunityList.Copy,
                .UserList = Me.UserList.Copy,
                .SnmpTrap = Me.SnmpTrap.Copy
            }
        End Function
        ''' <summary>
        ''' Compares all fourteen members in declaration order and returns False at the first
        ''' mismatch. String members use ordinal, case-sensitive String.Equals, so "false" and
        ''' "False" differ even though CBool reads both as False. The calls are made on this
        ''' instance's members, so each must be non-Nothing, and objInfo itself must not be Nothing.
        ''' UserList.Equals depends on order, so the same users in a different order count as
        ''' different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then Return False
                If Not Me.EnableSnmpV3.Equals(.EnableSnmpV3) Then Return False
                If Not Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) Then Return False
                If Not Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then Return False
                If Not Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then Return False
                If Not Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then Return False
                If Not Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) Then Return False
                If Not Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) Then Return False
                If Not Me.UdpPortNo.Equals(.UdpPortNo) Then Return False
                If Not Me.ContextName.Equals(.ContextName) Then Return False
                If Not Me.CommunityList.Equals(.CommunityList) Then Return False
                If Not Me.UserList.Equals(.UserList) Then Return False
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With
            ' All fourteen members matched.
            Return True
        End Function
#End Region

#Region "Public Property"

        ''' <summary>
        ''' SNMPサーバーを使用する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Raw string written to XML. It is expected to be "True" or "False", because
                ' IsEnable parses it with CBool.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SNMP　V1/V2cで通信する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSnmpV1V2() As String
            Get
                Return Me.myEnableSnmpV1V2
            End Get
            Set(ByVal value As String)
                Me.myEnableSnmpV1V2 = value
            End Set
        End Property

        ''' <summary>
        ''' SNMP　V3で通信する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSnmpV3() As String
            Get
                ' The V3 switch is stored separately from the V1/V2c switch; both may be "True" at
                ' once, since nothing here makes them exclusive.
                Return Me.myEnableSnmpV3
            End Get
            Set(ByVal value As String)
                Me.myEnableSnmpV3 = value
            End Set
        End Property

        ''' <summary>
        ''' コミュニティ名の変更を許可する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WriteCommunityPermission() As String
            Get
                ' Unlike the other switches, this one starts as "True", so
                ' IsWriteCommunityPermission is True on a fresh instance.
                Return Me.myWriteCommunityPermission
            End Get
            Set(ByVal value As String)
                Me.myWriteCommunityPermission = value
            End Set
        End Property

        ''' <summary>
        ''' SNMPデバイス管理ユーザー名を設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableDiscoveryUser() As String
            Get
                ' Stored as "True" or "False"; IsEnableDiscoveryUser is its Boolean view.
                Return Me.myEnableDiscoveryUser
            End Get
            Set(ByVal value As String)
                Me.myEnableDiscoveryUser = value
            End Set
        End Property

        ''' <summary>
        ''' Read User名 SecurityLevel
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadUserSecurityLevel() As String
            Get
                ' Meant to hold one of the ReadUserSecurityLevel_* strings, though the setter
                ' accepts any text.
                Return Me.myReadUserSecurityLevel
            End Get
            Set(ByVal value As String)
                Me.myReadUserSecurityLevel = value
            End Set
        End Property

        ''' <summary>
        ''' Write User名 SecurityLevel
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return Me.myWriteUserSecurityLevel
            End Get
            Set(ByVal value As String)
                Me.myWriteUserSecurityLevel = value
            End Set
        End Property

        ''' <summary>
        ''' SNMPv3 認証アルゴリズム（Authentication Algorithm）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3AuthType() As String
            Get
                ' Empty until set; the values provided are Snmpv3AuthType_MD5 and
                ' Snmpv3AuthType_SHA1.
                Return Me.mySnmpv3AuthType
            End Get
            Set(ByVal value As String)
                Me.mySnmpv3AuthType = value
            End Set
        End Property

        ''' <summary>
        ''' SNMPv3 暗号方式（Privacy Encryption）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3Encryption() As String
            Get
                ' Privacy algorithm, also empty by default; Snmpv3Encryption_DES and
                ' Snmpv3Encryption_AES128bit give the expected strings.
                Return Me.mySnmpv3Encryption
            End Get
            Set(ByVal value As String)
                Me.mySnmpv3Encryption = value
            End Set
        End Property

        ''' <summary>
        ''' UDP Port No.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UdpPortNo() As String
            Get
                ' Port kept as text, empty by default; it is not converted to a number or
                ' range-checked here.
                Return Me.myUdpPortNo
            End Get
            Set(ByVal value As String)
                Me.myUdpPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' コンテキスト名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContextName() As String
            Get
                ' Context name text, empty by default and compared case-sensitively in Equals.
                Return Me.myContextName
            End Get
            Set(ByVal value As String)
                Me.myContextName = value
            End Set
        End Property

        ''' <summary>
        ''' Communityリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                ' The setter replaces the whole collection. Passing Nothing is accepted here but
                ' makes Copy and Equals throw later.
                Return Me.myCommunityList
            End Get
            Set(ByVal value As Parameter.CCommunityList)
                Me.myCommunityList = value
            End Set
        End Property

        ''' <summary>
        ''' Userリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserList() As CUserList
            Get
                ' The getter hands out the live CUserList, so edits made through it change this
                ' setting directly.
                Return Me.myUserList
            End Get
            Set(ByVal value As CUserList)
                Me.myUserList = value
            End Set
        End Property

        ''' <summary>
        ''' SNMP　TRAP設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                ' Trap settings object; Copy and Equals hand it to its own Copy and Equals.
                Return Me.mySnmpTrap
            End Get
            Set(ByVal value As Parameter.CSnmpTrap)
                Me.mySnmpTrap = value
            End Set
        End Property

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' SNMPサーバーを使用する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text without regard to case: "True" or "true" give True,
                ' numeric text such as "1" gives True and "0" gives False, and an empty string or
                ' any other text raises InvalidCastException. The setter writes Boolean.ToString,
                ' that is "True" or "False", which keeps the field in a form CBool can read back.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' SNMP　V1/V2cで通信する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same CBool conversion as IsEnable, applied to the V1/V2c switch.
                Return CBool(Me.myEnableSnmpV1V2)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableSnmpV1V2 = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' SNMP　V3で通信する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' Same conversion for the V3 switch; setting it does not touch EnableSnmpV1V2.
                Return CBool(Me.myEnableSnmpV3)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableSnmpV3 = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' コミュニティ名の変更を許可する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Same conversion. Since the constructor stores "True", this reads True on a fresh
                ' object.
                Return CBool(Me.myWriteCommunityPermission)
            End Get
            Set(ByVal value As Boolean)
                Me.myWriteCommunityPermission = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' SNMPデバイス管理ユーザー名を設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Same conversion for the discovery user switch, which defaults to False.
                Return CBool(Me.myEnableDiscoveryUser)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnableDiscoveryUser = value.ToString
            End Set
        End Property

#End Region

    End Class
End Namespace
