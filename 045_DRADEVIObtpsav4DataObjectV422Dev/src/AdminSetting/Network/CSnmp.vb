' Holds the SNMP part of the network admin settings as an XML-serializable data object. On/off
' flags, security levels, SNMPv3 auth and encryption choices, the UDP port and the context name
' are stored as strings. The community list, user list and trap settings are nested objects
' created with the instance. XmlSerializer reads and writes the string properties, while the
' XmlIgnore Is* Boolean properties convert the same backing fields with CBool and CStr, so both
' views share one value. Copy duplicates every property, and Equals compares them in declaration
' order and stops at the first difference. Public constants list the accepted security level, auth
' type and encryption strings and the list size limits.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Maps the class to the XML type name Snmp, so serialized output uses that name rather than
    ''' CSnmp.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Snmp")> _
    Public Class CSnmp
        ' Enable
        Private myEnable As String = "False"
        ' EnableSnmpV1V2
        Private myEnableSnmpV1V2 As String = "False"
        ' EnableSnmpV3
        Private myEnableSnmpV3 As String = "False"
        ' EnableSnmpV1
        Private myEnableSnmpV1 As String = "False"
        ' WriteCommunityPermission
        Private myWriteCommunityPermission As String = "True"
        ' EnableDiscoveryUser
        Private myEnableDiscoveryUser As String = "False"
        ' ReadUserSecurityLevel
        Private myReadUserSecurityLevel As String = "None"
        ' WriteUserSecurityLevel
        Private myWriteUserSecurityLevel As String = "None"
        ' Snmpv3AuthType
        Private mySnmpv3AuthType As String = ""
        ' Snmpv3Encryption
        Private mySnmpv3Encryption As String = ""
        ' UdpPortNo
        Private myUdpPortNo As String = ""
        ' ContextName
        Private myContextName As String = ""

        ' CommunityList
        Private myCommunityList As CCommunityList = New CCommunityList
        ' UserList
        Private myUserList As CUserList = New CUserList
        ' SnmpTrap
        Private mySnmpTrap As CSnmpTrap = New CSnmpTrap

#Region "<プロパティ>"

        ''' <summary>機能設定:Enable</summary>
        Public Property Enable() As String
            Get
                ' Returns the raw stored text, "False" on a new instance; IsEnable reads the same
                ' field, so any text stored here must be something CBool can convert.
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>機能設定:EnableSnmpV1V2</summary>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal value As String)
                myEnableSnmpV1V2 = value
            End Set
        End Property
        ''' <summary>機能設定:EnableSnmpV3</summary>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal value As String)
                myEnableSnmpV3 = value
            End Set
        End Property
        ''' <summary>機能設定:EnableSnmpV1</summary>
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal value As String)
                myEnableSnmpV1 = value
            End Set
        End Property
        ''' <summary>コミュニティー:WriteCommunityPermission</summary>
        Public Property WriteCommunityPermission() As String
            Get
                ' Defaults to "True", unlike the other flags in this class, which start as
                ' "False".
                Return myWriteCommunityPermission
            End Get
            Set(ByVal value As String)
                myWriteCommunityPermission = value
            End Set
        End Property

        ''' <summary>ユーザー:EnableDiscoveryUser</summary>
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal value As String)
                myEnableDiscoveryUser = value
            End Set
        End Property

        ''' <summary>ReadUserSecurityLevel</summary>
        Public Property ReadUserSecurityLevel() As String
            Get
                ' Defaults to "None", the same text as ReadUserSecurityLevel_None; the setter
                ' stores any text without checking it against the constants.
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal value As String)
                myReadUserSecurityLevel = value
            End Set
        End Property
        ''' <summary>WriteUserSecurityLevel</summary>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal value As String)
                myWriteUserSecurityLevel = value
            End Set
        End Property

        ''' <summary>Snmpv3AuthType</summary>
        Public Property Snmpv3AuthType() As String
            Get
                ' Starts empty, which matches neither Snmpv3AuthType_MD5 nor Snmpv3AuthType_SHA1,
                ' so readers must allow for no selection; Snmpv3Encryption and UdpPortNo also
                ' start empty.
                Return mySnmpv3AuthType
            End Get
            Set(ByVal value As String)
                mySnmpv3AuthType = value
            End Set
        End Property
        ''' <summary>Snmpv3Encryption</summary>
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal value As String)
                mySnmpv3Encryption = value
            End Set
        End Property

        ''' <summary>UdpPortNo</summary>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal value As String)
                myUdpPortNo = value
            End Set
        End Property

        ''' <summary>ユーザー：ContextName</summary>
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal value As String)
                myContextName = value
            End Set
        End Property

        ''' <summary>CommunityList</summary>
        Public Property CommunityList() As CCommunityList
            Get
                ' Returns the held reference, so changes made through it alter this instance; Copy
                ' instead passes it through CCommunityList.Copy.
                Return myCommunityList
            End Get
            Set(ByVal value As CCommunityList)
                ' Accepts Nothing, but Copy and Equals call members on this object and would then
                ' throw NullReferenceException.
                myCommunityList = value
            End Set
        End Property
        ''' <summary>ユーザー：UserList</summary>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal value As CUserList)
                myUserList = value
            End Set
        End Property
        ''' <summary>SnmpTrap</summary>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal value As CSnmpTrap)
                mySnmpTrap = value
            End Set
        End Property
#End Region

        '*********************************************************************************
        'Method  :New
        'Function:コンストラクタ
        'Argument:なし
        'Return  :なし   
        'Comment :SNMP初期化処理 ※手動入力
        '*********************************************************************************
        Public Sub New()

        End Sub

        '*********************************************************************************
        'Method  :Copy
        'Function:インスタンス内容複製
        'Argument:なし
        'Return  :CSnmp   
        'Comment :インスタンスのコピー
        '*********************************************************************************
        Public Function Copy() As CSnmp
            ' A fresh instance supplies the defaults, and every property below then overwrites
            ' them with this instance's values.
            Dim myInstance As CSnmp = New CSnmp
            With myInstance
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
                ' The nested lists and the trap settings go through their own Copy methods rather
                ' than receiving this instance's references.
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy

                .SnmpTrap = SnmpTrap.Copy
            End With
            Return myInstance
        End Function
        '*********************************************************************************
        'Method  :Equals
        'Function:情報比較
        'Argument:CSnmp:判定情報
        'Return  :Boolean.True:同一,False:非同一
        'Comment :プロパティ同士比較を行う
        '        :コレクションは件数・プロパティ同士の比較を行う
        '*********************************************************************************
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' objInfo must not be Nothing, because its members are read directly. Every string
            ' property of this instance must also be non-null, because String.Equals is called on
            ' it.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "False" and "false" count as
                ' different here even though CBool reads both as False.
                If Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then
                    Return False
                End If
                If EnableSnmpV3.Equals(.EnableSnmpV3) = False Then
                    Return False
                End If
                If EnableSnmpV1.Equals(.EnableSnmpV1) = False Then
                    Return False
                End If
                If WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then
                    Return False
                End If
                If EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then
                    Return False
                End If
                If ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then
                    Return False
                End If
                If WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then
                    Return False
                End If
                If Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then
                    Return False
                End If
                If Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then
                    Return False
                End If
                If UdpPortNo.Equals(.UdpPortNo) = False Then
                    Return False
                End If
                If ContextName.Equals(.ContextName) = False Then
                    Return False
                End If
                ' Nested objects compare through their own Equals methods; the first mismatch
                ' returns False and later properties are not examined.
                If CommunityList.Equals(.CommunityList) = False Then
                    Return False
                End If
                If UserList.Equals(.UserList) = False Then
                    Return False
                End If
                If SnmpTrap.Equals(.SnmpTrap) = False Then
                    Return False
                End If
            End With
            ' Reached only when all fifteen comparisons above matched.
            Return True
        End Function

#Region "<定数　CommunityList>"

        ''' <summary>CommunityList 上限数</summary>
        Public Const CommunityList_Max As Integer = 2
#End Region

#Region "<定数　UserList>"

        ''' <summary>UserList 上限数</summary>
        Public Const UserList_Max As Integer = 3
#End Region


#Region "<定数　SnmpV3関連>"

        '-------- 
        ''' <summary>セキュリテイレベル：平文・平文</summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリテイレベル：認証・平文</summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリテイレベル：認証・暗号</summary>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        '-------- 
        ''' <summary>セキュリテイレベル：平文・平文</summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリテイレベル：認証・平文</summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリテイレベル：認証・暗号</summary>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        '------
        ' Snmpv3AuthType
        ''' <summary>Snmpv3AuthType:MD5</summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>Snmpv3AuthType:SHA-1</summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        '------
        ' Snmpv3EncryptionType
        ''' <summary>Snmpv3EncryptionType:DES</summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        ''' <summary>Snmpv3EncryptionType:AES</summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the string Enable is
        ''' serialized; both properties use myEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case; text it cannot convert, such
                ' as an empty string, throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) yields "True", the same form as the field defaults, so values written
                ' here round-trip through the string property.
                myEnable = CStr(value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' All four Is*Enable properties follow this pattern; every backing flag starts as
                ' "False", so each reads False on a new instance.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1V2 = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV3 = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1 = CStr(value)
            End Set
        End Property


        ''' <summary>
        ''' This flag defaults to "True", so IsWriteCommunityPermission reads True on a new
        ''' instance.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal value As Boolean)
                myWriteCommunityPermission = CStr(value)
            End Set
        End Property


        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Starts as "False" and converts the same way as the other flags.
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal value As Boolean)
                myEnableDiscoveryUser = CStr(value)
            End Set
        End Property
    End Class

End Namespace
