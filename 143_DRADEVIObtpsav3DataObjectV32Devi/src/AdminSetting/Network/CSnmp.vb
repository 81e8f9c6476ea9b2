' Holds a device's SNMP administration settings as an object that can be serialized to XML. The
' on/off switches, the v3 user security levels, the authentication and encryption choices, the
' port and the context name are all kept as strings, next to a nested community list, user list
' and trap settings. The parameterless constructor fills in defaults. Copy builds a separate
' instance by calling each nested object's own Copy, and Equals compares the settings field by
' field. The Is* Boolean properties are left out of XML and read and write the same string fields,
' so only the string form is serialized.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlSerializer writes this type under the given XML namespace. It needs the public
    ''' parameterless constructor below, and it serializes the public read/write properties rather
    ''' than the private fields.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CSnmp
        'SNMP機能有効/無効設定
        Private myEnable As String
        'SNMPv1/v2機能有効/無効設定
        Private myEnableSnmpV1V2 As String
        'SNMPv3機能有効/無効設定
        Private myEnableSnmpV3 As String
        'SNMPv1機能有効/無効設定
        Private myEnableSnmpV1 As String
        'コミュニティ　書込許可設定
        Private myWriteCommunityPermission As String
        'SNMP機能(Read User)有効/無効設定
        Private myEnableDiscoveryUser As String
        'Read User　セキュリティレベル設定
        Private myReadUserSecurityLevel As String
        'Write User　セキュリティレベル設定
        Private myWriteUserSecurityLevel As String
        'SNMPv3　認証方式設定
        Private mySnmpv3AuthType As String
        'SNMPv3　暗号化方式設定
        Private mySnmpv3Encryption As String
        'UDPポート番号
        Private myUdpPortNo As String
        'Contextname 設定
        Private myContextName As String
        'コミュニティー一覧
        Private myCommunityList As CCommunityList
        'ユーザー一覧
        Private myUserList As CUserList
        'SNMPトラップ設定
        Private mySnmpTrap As CSnmpTrap

        'Class Const
        Public Const CommunityList_Max As Integer = 2
        ''' <summary>
        ''' Neither this class nor CUserList.Add checks entry counts against UserList_Max or
        ''' CommunityList_Max above.
        ''' </summary>
        Public Const UserList_Max As Integer = 3
        ''' <summary>
        ''' Read and write security levels use the same three spellings, so a value stored for one
        ''' compares equal to the matching constant of the other. The constructor starts both at
        ''' None.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' These are the spellings for Snmpv3AuthType. The constructor leaves that field empty
        ''' rather than picking one of them.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        ''' <summary>
        ''' These are the spellings for Snmpv3Encryption, which also starts empty.
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        ''' <summary>
        '''SNMP機能有効/無効設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' Setters store the text as given, with no checks. A value such as "yes" is kept
                ' here and only fails later, when it is read through IsEnable.
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPv1/v2機能有効/無効設定
        ''' </summary>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPv3機能有効/無効設定
        ''' </summary>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPv1機能有効/無効設定
        ''' </summary>
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        ''' <summary>
        '''コミュニティ　書込許可設定
        ''' </summary>
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value

            End Set
        End Property

        ''' <summary>
        '''SNMP機能(Read User)有効/無効設定
        ''' </summary>
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        ''' <summary>
        '''Read User　セキュリティレベル設定
        ''' </summary>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted. The ReadUserSecurityLevel_ constants give the spellings
                ' this class itself writes.
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        '''Write User　セキュリティレベル設定
        ''' </summary>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPv3　認証方式設定
        ''' </summary>
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPv3　暗号化方式設定
        ''' </summary>
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        ''' <summary>
        '''SNMP機能　ポート番号変更
        ''' </summary>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                ' The port number is held as text. The empty default is stored and compared like
                ' any other value.
                myUdpPortNo = Value
            End Set
        End Property

        ''' <summary>
        '''コンテキスト名設定
        ''' </summary>
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property
        ''' <summary>
        '''コミュニティー一覧
        ''' </summary>
        Public Property CommunityList() As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                ' Setting a list property replaces the reference, so the list passed in stays
                ' shared with the caller. Copy is what detaches it.
                myCommunityList = Value
            End Set
        End Property
        ''' <summary>
        '''ユーザー一覧
        ''' </summary>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        ''' <summary>
        '''SNMPトラップ設定
        ''' </summary>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                ' The getter returns the live nested object, so changes made through it alter this
                ' instance.
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer runs this constructor before assigning the properties it finds, so any
        ''' element missing from incoming XML keeps the value set here.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myEnableSnmpV1V2 = "False"
            myEnableSnmpV3 = "False"
            myEnableSnmpV1 = "False"
            ' Community write permission starts at "True", unlike the other switches, which start
            ' at "False".
            myWriteCommunityPermission = "True"
            myEnableDiscoveryUser = "False"
            myReadUserSecurityLevel = ReadUserSecurityLevel_None
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None
            ' These start as empty strings rather than Nothing, so Equals, which calls
            ' String.Equals on this object's own values, works on a freshly built instance.
            mySnmpv3AuthType = ""
            mySnmpv3Encryption = ""
            myUdpPortNo = ""
            myContextName = ""
            ' The nested objects are created here, so Copy and Equals can call into them on a new
            ' instance without meeting Nothing.
            myCommunityList = New CCommunityList
            myUserList = New CUserList
            mySnmpTrap = New CSnmpTrap
        End Sub

        ''' <summary>
        '''クラスのコピー
        ''' </summary>
        Public Function Copy() As CSnmp
            ' The new instance starts with constructor defaults, but every field is then
            ' overwritten, so none of those defaults reach the result.
            Dim objInfo As New CSnmp
            With objInfo
                ' Strings are immutable, so assigning the reference is enough. Only the three
                ' nested objects below need their own Copy.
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
                ' Each nested object goes through its own Copy, so the result does not share these
                ' three objects with the source.
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy
                .SnmpTrap = SnmpTrap.Copy
            End With
            Copy = objInfo
        End Function
        ''' <summary>
        '''オブジェクト比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' The argument and every compared value on both sides must be non-Nothing, because
            ' each test calls Equals on this instance's value. String comparison is ordinal and
            ' case-sensitive, so "False" and "false" differ. The first mismatch ends the chain. As
            ' an Overloads member, this method runs only when the argument is typed CSnmp; a call
            ' through an Object reference uses Object.Equals.
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                ElseIf Not EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then
                    Equals = False
                ElseIf Not EnableSnmpV3.Equals(.EnableSnmpV3) Then
                    Equals = False
                ElseIf Not EnableSnmpV1.Equals(.EnableSnmpV1) Then
                    Equals = False
                ElseIf Not WriteCommunityPermission.Equals(.WriteCommunityPermission) Then
                    Equals = False
                ElseIf Not EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then
                    Equals = False
                ElseIf Not ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then
                    Equals = False
                ElseIf Not WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then
                    Equals = False
                ElseIf Not Snmpv3AuthType.Equals(.Snmpv3AuthType) Then
                    Equals = False
                ElseIf Not Snmpv3Encryption.Equals(.Snmpv3Encryption) Then
                    Equals = False
                ElseIf Not UdpPortNo.Equals(.UdpPortNo) Then
                    Equals = False
                ElseIf Not ContextName.Equals(.ContextName) Then
                    Equals = False
                ElseIf Not CommunityList.Equals(.CommunityList) Then
                    Equals = False
                ElseIf Not UserList.Equals(.UserList) Then
                    Equals = False
                ElseIf Not SnmpTrap.Equals(.SnmpTrap) Then
                    Equals = False
                Else
                    ' Reached only when all fifteen checks pass.
                    Equals = True
                End If
            End With
        End Function

        ''BooleanをStringに変換する拡張機能
        ''CSnmp以外にもつかっているようなのでプロパティをいくつか追加

        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converting String to Boolean with CType accepts "True" or "False" in any letter
                ' case, and numeric text, where nonzero means True. Any other text, including the
                ' empty string, raises InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same spellings the constructor
                ' writes, so a value set here round-trips through Enable and XML.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' This and the Is* properties below are excluded from XML and follow the same conversion
        ''' rules as IsEnable, each on its own string field.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CType(myEnableSnmpV1V2, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1V2 = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CType(myEnableSnmpV3, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV3 = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                Return CType(myEnableSnmpV1, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1 = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' The constructor stores "True" here, so this reads True on a new instance, while
                ' the other Is* properties read False.
                Return CType(myWriteCommunityPermission, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myWriteCommunityPermission = CStr(value)
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CType(myEnableDiscoveryUser, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnableDiscoveryUser = CStr(value)
            End Set
        End Property

    End Class

End Namespace
