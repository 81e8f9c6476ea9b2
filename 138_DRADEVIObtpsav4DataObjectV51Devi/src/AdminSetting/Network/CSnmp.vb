' Holds the Snmp settings. Six switches are stored as "True"/"False" text. The rest are read and
' write user security levels, the v3 authentication type and encryption, a UDP port, a context
' name, and three nested objects: a community list, a user list and trap settings. Everything is
' serialized under the XML type name Snmp. XmlIgnore Boolean properties convert the switch text
' with CBool and write it back with CStr. The constructor fills all fifteen members, so Copy can
' deep-copy the nested objects through their own Copy and Equals can compare every member in
' declaration order. The public string constants give the exact text expected for the security
' levels, auth type and encryption.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' TypeName fixes the XML type name as Snmp regardless of the class name.
    ''' </summary>
    <XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        '-----------------------------------------------------------------
        '定数
        '-----------------------------------------------------------------
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

        ''' <summary>
        ''' ReadUserSecurityLevel: なし
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"

        ''' <summary>
        ''' ReadUserSecurityLevel: 認証
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"

        ''' <summary>
        ''' ReadUserSecurityLevel: 認証
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>
        ''' WriteUserSecurityLevel: なし
        ''' </summary>
        Public Const WriteUserSecurityLevel_None As String = "None"

        ''' <summary>
        ''' WriteUserSecurityLevel: 認証
        ''' </summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"

        ''' <summary>
        ''' WriteUserSecurityLevel: 認証
        ''' </summary>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>
        ''' Snmpv3AuthType: MD5
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"

        ''' <summary>
        ''' Snmpv3AuthType: SHA1
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        ''' <summary>
        ''' Snmpv3Encryption: DES
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"

        ''' <summary>
        ''' Snmpv3Encryption: 128bit AES
        ''' </summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        '-----------------------------------------------------------------
        'メンバー変数定義
        '-----------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' The switch fields hold Boolean text, not "On"/"Off" as in the Smime and Ssdp classes.
        ''' The matching Is... properties depend on CBool being able to parse them.
        ''' </summary>
        Private myEnableSnmpV1V2 As String
        Private myEnableSnmpV3 As String
        Private myEnableSnmpV1 As String
        Private myWriteCommunityPermission As String
        Private myEnableDiscoveryUser As String
        ''' <summary>
        ''' Read and write levels use constant pairs with identical text ("None", "AuthPassword",
        ''' "AuthPrivPassword"), so a value valid for one is valid for the other. The constructor
        ''' sets both to "None".
        ''' </summary>
        Private myReadUserSecurityLevel As String
        Private myWriteUserSecurityLevel As String
        ''' <summary>
        ''' Auth type and encryption start empty rather than as one of the constants.
        ''' Snmpv3AuthType_SHA1 is "Sha_1", not the "Sha1" used for the Smime signature method, and
        ''' Equals matches text case-sensitively.
        ''' </summary>
        Private mySnmpv3AuthType As String
        Private mySnmpv3Encryption As String
        ''' <summary>
        ''' The UDP port is kept as text, starts empty, and is not parsed or range-checked here.
        ''' </summary>
        Private myUdpPortNo As String
        Private myContextName As String
        ''' <summary>
        ''' The three nested objects must be non-null, because Copy and Equals call Copy and Equals
        ''' on each of them.
        ''' </summary>
        Private myCommunityList As CCommunityList
        Private myUserList As CUserList
        Private mySnmpTrap As CSnmpTrap

        '-----------------------------------------------------------------
        'プロパティ
        '-----------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1V2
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
        ''' EnableSnmpV3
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
        ''' EnableSnmpV1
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
        ''' WriteCommunityPermission
        ''' </summary>
        Public Property WriteCommunityPermission() As String
            Get
                Return Me.myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                Me.myWriteCommunityPermission = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableDiscoveryUser
        ''' </summary>
        Public Property EnableDiscoveryUser() As String
            Get
                Return Me.myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                Me.myEnableDiscoveryUser = Value
            End Set
        End Property

        ''' <summary>
        ''' ReadUserSecurityLevel
        ''' </summary>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return Me.myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.myReadUserSecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' WriteUserSecurityLevel
        ''' </summary>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return Me.myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                Me.myWriteUserSecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Snmpv3AuthType
        ''' </summary>
        Public Property Snmpv3AuthType() As String
            Get
                Return Me.mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                Me.mySnmpv3AuthType = Value
            End Set
        End Property

        ''' <summary>
        ''' Snmpv3Encryption
        ''' </summary>
        Public Property Snmpv3Encryption() As String
            Get
                Return Me.mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                Me.mySnmpv3Encryption = Value
            End Set
        End Property

        ''' <summary>
        ''' UdpPortNo
        ''' </summary>
        Public Property UdpPortNo() As String
            Get
                Return Me.myUdpPortNo
            End Get
            Set(ByVal Value As String)
                Me.myUdpPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ContextName
        ''' </summary>
        Public Property ContextName() As String
            Get
                Return Me.myContextName
            End Get
            Set(ByVal Value As String)
                Me.myContextName = Value
            End Set
        End Property


        ''' <summary>
        ''' CommunityList
        ''' </summary>
        Public Property CommunityList() As CCommunityList
            Get
                Return Me.myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                Me.myCommunityList = Value
            End Set
        End Property

        ''' <summary>
        ''' UserList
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
        ''' SnmpTrap
        ''' </summary>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return Me.mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                Me.mySnmpTrap = Value
            End Set
        End Property

        '-----------------------------------------------------------------
        'メソッド
        '-----------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Switches start as Boolean text so CBool can read them. WriteCommunityPermission
            ' alone starts as "True", so on a fresh instance IsWriteCommunityPermission reads True
            ' and the other five read False.
            Me.myEnable = "False"
            Me.myEnableSnmpV1V2 = "False"
            Me.myEnableSnmpV3 = "False"
            Me.myEnableSnmpV1 = "False"
            Me.myWriteCommunityPermission = "True"
            Me.myEnableDiscoveryUser = "False"
            Me.myReadUserSecurityLevel = ReadUserSecurityLevel_None
            Me.myWriteUserSecurityLevel = WriteUserSecurityLevel_None
            ' None of the CBool properties reads these four, so an empty value here cannot raise a
            ' conversion error, unlike an empty switch field.
            Me.mySnmpv3AuthType = ""
            Me.mySnmpv3Encryption = ""
            Me.myUdpPortNo = ""
            Me.myContextName = ""
            ' The nested objects are created up front so Copy and Equals can call into them on a
            ' new instance.
            Me.myCommunityList = New CCommunityList()
            Me.myUserList = New CUserList()
            Me.mySnmpTrap = New CSnmpTrap()
        End Sub

        ''' <summary>
        ''' インスタンスの複製を作成します。
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSnmp
            Dim dataTarget As New CSnmp()

            With dataTarget
                ' The twelve strings are assigned as they are, since strings are immutable. The
                ' three nested objects at the end go through their own Copy rather than sharing
                ' this instance's references.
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
                .CommunityList = Me.CommunityList.Copy()
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
            End With
            Return dataTarget
        End Function

        ''' <summary>
        ''' インスタンスを比較します
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' Each check is ordinal and case-sensitive and returns at the first mismatch. "False"
            ' and "false" both convert to False through CBool, yet compare unequal here. A Nothing
            ' objInfo throws at the first member access.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then
                    Return False
                End If
                If Not Me.EnableSnmpV3.Equals(.EnableSnmpV3) Then
                    Return False
                End If
                If Not Me.EnableSnmpV1.Equals(.EnableSnmpV1) Then
                    Return False
                End If
                If Not Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) Then
                    Return False
                End If
                If Not Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then
                    Return False
                End If
                If Not Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then
                    Return False
                End If
                If Not Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then
                    Return False
                End If
                If Not Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) Then
                    Return False
                End If
                If Not Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) Then
                    Return False
                End If
                If Not Me.UdpPortNo.Equals(.UdpPortNo) Then
                    Return False
                End If
                If Not Me.ContextName.Equals(.ContextName) Then
                    Return False
                End If
                ' The last three checks delegate to the nested classes' own Equals, so list and
                ' trap equality follow their rules.
                If Not Me.CommunityList.Equals(.CommunityList) Then
                    Return False
                End If
                If Not Me.UserList.Equals(.UserList) Then
                    Return False
                End If
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then
                    Return False
                End If
            End With
            Return True

        End Function

        ''' <summary>
        ''' Enable
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case. Text it cannot convert, such
                ' as an empty string, throws InvalidCastException. So assigning "" to Enable makes
                ' this getter throw.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", so after any set the field holds
                ' text that the getter can read back.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1V2
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' This uses the same CBool conversion as IsEnable. The constructor's "False" reads
                ' as False.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1V2 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV3
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' This uses the same conversion. A value set through EnableSnmpV3 that CBool
                ' cannot parse throws when this getter is read.
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV3 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                ' This uses the same CBool/CStr round trip. Setting IsEnableSnmpV1 = True stores
                ' the text "True".
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' WriteCommunityPermission
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Because the constructor default is "True", this is the only switch that reads
                ' True on a new instance.
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal value As Boolean)
                myWriteCommunityPermission = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' EnableDiscoveryUser
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' This uses the same conversion, starting from "False".
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal value As Boolean)
                myEnableDiscoveryUser = CStr(value)
            End Set
        End Property
    End Class

End Namespace
