' Holds the SNMP settings as XML-serializable objects. Five flags (SNMP, v1/v2, v3,
' write-community permission and discovery user) are stored as "True"/"False" text. Alongside them
' sit the security levels, SNMPv3 auth and encryption choices as string constants, a UDP port, a
' context name, and nested community, user and trap lists. Each flag has an XmlIgnore Is* twin
' converting text to Boolean through Visual Basic's implicit conversion. CSnmp.Copy and Equals
' walk all fourteen stored members in the same order and hand the nested members to their own Copy
' and Equals. CUserList is a typed CollectionBase list of SNMP users with lookup by access type
' and a password check over the read/write and read-only users.
Namespace AdminSetting.Network

    ''' <summary>
    ''' SNMP
    ''' </summary>
    ''' <remarks>対象／PS-AP-OA-101-2-A-DT-2099-004_SNMP設定_Ver1_08</remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Snmp")> _
    Public Class CSnmp

#Region " #Constant# "
        'SNMP設定可能数
        '''<summary>コミュニティリスト</summary>
        Public Const CommunityList_Max As Integer = 2
        '''<summary>ユーザリスト</summary>
        Public Const UserList_Max As Integer = 3

        'ユーザ設定データを整理する。
        '以下の2ユーザが実際にデバイスに登録される。
        'usePassワード，usePrivパスワードはどれかに何らかの値が設定されている場合には必ずTrue

        '名称      　  ユーザ名                    アクセス タイプ   usePassワード    usePrivパスワード
        'Read           SNMPユーザ4-R/W (Read)       Read-Only         O                O
        'Read/Write     SNMPユーザ1-R/W (Read)       Read Write        O                O

        '=== Read/Write用 ==============================================================================================
        '"ReadWrite"                                     ->  "AccessType"    ->  Read Write
        '"LevelNone"                                     ->  "SecurityLevel" ->  なし
        '"LevelAuthPassword"                             ->  "SecurityLevel" ->  Auth Password
        '"LevelAuthPrivPassword"                         ->  "SecurityLevel" ->  Auth Priv Password
        '"ReadWriteNone"                                 ->  "ReadWrite"     ->  なし
        '"ReadWriteAuthPassword"                         ->  "ReadWrite"     ->  Auth Password
        '"ReadWriteAuthPrivPassword"                     ->  "ReadWrite"     ->  Auth PrivPassword


        '=== Read用  ===================================================================================================
        '"ReadOnly"                                      ->  "AccessType"    ->  Read Only
        '"LevelNone"                                     ->  "SecurityLevel" ->  なし
        '"LevelAuthPassword"                             ->  "SecurityLevel" ->  Auth Password
        '"LevelAuthPrivPassword"                         ->  "SecurityLevel" ->  Auth Priv Password
        '"ReadNone"                                      ->  "Read"          ->  なし
        '"ReadAuthPassword"                              ->  "Read"          ->  Auth Password
        '"ReadAuthPrivPassword"                          ->  "Read"          ->  Auth PrivPassword

        Public Const ReadUserSecurityLevel_None As String = "None"                                      'なし
        ''' <summary>
        ''' The read and write sets use the same three texts, so a stored level does not show which
        ''' set it was chosen from, and either set's constant matches either field. Both level
        ''' fields start at "None".
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"                      'Auth Password
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"              'Auth PrivPassword

        Public Const WriteUserSecurityLevel_None As String = "None"                                     'なし
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"                     'Auth Password
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"             'Auth PrivPassword

        'Snmpv3 Auth Type
        '       MD5, SHA1
        'Snmpv3 Encryption
        '       DES, 128bit
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>
        ''' Auth type is stored as one of these texts, for example "Sha_1" for SHA-1; the field
        ''' starts empty, which matches neither.
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        ''' <summary>
        ''' These constants give the texts for DES and 128-bit AES. The encryption field starts
        ''' empty and nothing here checks it against them.
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"


#End Region

#Region " # Variable # "
        'SNMP
        Private myEnable As String = "False" '無効
        'SNMP V1/V2
        Private myEnableSnmpV1V2 As String = "False" '無効
        'SNMP V3
        Private myEnableSnmpV3 As String = "False" '無効
        'Write Community Permission read-only community
        Private myWriteCommunityPermission As String = "True" '有効
        'Enable Discovery User
        Private myEnableDiscoveryUser As String = "False" '無効

        'Read User Security Level
        Private myReadUserSecurityLevel As String = "None"
        'Write User Security Level
        Private myWriteUserSecurityLevel As String = "None"

        'Snmpv3 Auth Type
        Private mySnmpv3AuthType As String = ""
        'Snmpv3 Encryption
        Private mySnmpv3Encryption As String = ""


        'UDP Port No
        Private myUdpPortNo As String = ""
        'Context Name
        Private myContextName As String = ""
        'コミュニティリスト
        Private myCommunityList As New Parameter.CCommunityList
        'ユーザリスト
        Private myUserList As New CUserList
        'トラップリスト
        Private mySnmpTrap As New Parameter.CSnmpTrap
#End Region

#Region " # Constructor # "

        Public Sub New()
        End Sub

#End Region

#Region " # Public Function # "
        ''' <summary>
        ''' Strings are assigned as they are. The community list, user list and trap settings are
        ''' taken through their own Copy rather than assigned, and any of them set to Nothing makes
        ''' this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSnmp
            Dim cResult As New CSnmp
            With cResult
                .Enable = Me.Enable
                .EnableSnmpV1V2 = Me.EnableSnmpV1V2
                .EnableSnmpV3 = Me.EnableSnmpV3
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
            Return cResult
        End Function

        ''' <summary>
        ''' Overloads, so only calls typed as CSnmp use it, and objInfo must not be Nothing. Flags
        ''' compare as ordinal text, so "True" against "true" is unequal even though both read True
        ''' through the Is* property. The first difference returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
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
                ' The nested lists are compared through their own Equals; for UserList that is the
                ' order-sensitive CUserList.Equals below.
                If Not Me.CommunityList.Equals(.CommunityList) Then Return False
                If Not Me.UserList.Equals(.UserList) Then Return False
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " # Properties # "
        'SNMP
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        'SNMP V1/V2
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        'SNMP V3
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        'Write Community Permission
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        'Enable Discovery User
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        'SNMP
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the text with Visual Basic rules: "True"/"False" in any case and
                ' numeric text work, and other text, such as an empty string, throws
                ' InvalidCastException. Setting stores "True" or "False".
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property
        'SNMP V1/V2
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same text-to-Boolean conversion, applied to the v1/v2 flag.
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        'SNMP V3
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = Value
            End Set
        End Property

        'Write Community Permission   Change
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' WriteCommunityPermission starts at "True", so a new instance reads True here
                ' while the other flags read False.
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = Value
            End Set
        End Property

        'Enable Discovery User
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = Value
            End Set
        End Property
        ''' <summary>
        ''' Read User Security Level
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Write User Security Level
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property

        'Snmpv3 Auth Type
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property

        'Snmpv3 Encryption
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property

        'UDP Port No
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        'Context Name
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property
        'コミュニティリスト クラスの配列を持つ
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        'ユーザリスト クラスの配列を持つ
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                ' Setting Nothing here makes Copy and Equals throw on this member.
                myUserList = Value
            End Set
        End Property
        'トラップリスト設定
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal value As Parameter.CSnmpTrap)
                mySnmpTrap = value
            End Set
        End Property
#End Region

    End Class

    ''' <summary>
    ''' SNMP User List
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

#Region " # Public Function & Properties # "

        ''' <summary>
        ''' List.Item returns Object and the getter casts it to CSnmpUser implicitly. An index
        ''' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                Return List.Item(index)
            End Get
            Set(ByVal Value As Parameter.CSnmpUser)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Appends without checking the count against CSnmp.UserList_Max or for duplicates, and
        ''' returns the index the item landed at, for example 0 for the first user.
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through the underlying list, which compares items with
        ''' Equals(Object), not the typed Equals overloads used elsewhere in this file.
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert shifts later items up by one, so indexes returned earlier by Add or
        ''' GetIndexByAccessTypeIndex may no longer point at the same user.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list by copying each user in index order through its Copy, so count and
        ''' order carry over; an empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim cResult As New CUserList
            For ii As Integer = 0 To Me.Count - 1
                cResult.Add(Me(ii).Copy)
            Next
            Return cResult
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares position by position, so
        ''' the same users in another order are unequal. Example: [A, B] against [B, A] fails at
        ''' index 0 unless A equals B. Two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

            If objInfo Is Nothing Then
                Return (False)
            End If
            '配列数が一致しない場合
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            'すべてのアイテムで一致しない場合
            For ii As Integer = 0 To Me.Count - 1
                ' This calls Equals on objInfo's item with this list's item, so objInfo's items
                ' must not be Nothing.
                If Not objInfo(ii).Equals(Me(ii)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Linear scan returning the first user whose AccessType matches, or Nothing. With
        ''' duplicate access types the later users are never returned.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For ii As Integer = 0 To Me.Count - 1
                If Me(ii).AccessType = _AccessType Then
                    Return Me(ii)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns -1 when no user matches.
        ''' </summary>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            ' Same first-match rule as GetItemByAccessType, so for duplicate access types the
            ' lowest index wins, and the result can be used directly with Item.
            For ii As Integer = 0 To Me.Count - 1
                If Me(ii).AccessType = _AccessType Then
                    Return ii
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' True when either the "ReadWrite" or the "ReadOnly" user has an auth or privacy password
        ''' enabled. Both users must be in the list: a missing one comes back as Nothing and the
        ''' property access throws NullReferenceException. Example: a read/write user with neither
        ''' password and a read-only user with only auth enabled returns True at the second check.
        ''' </summary>
        Public Function IsSetPassword() As Boolean
            Dim defCommon As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")
            ' Or evaluates both flags, unlike OrElse; the result is the same, but both getters
            ' always run.
            If defCommon.IsEnableAuthPassword Or _
                defCommon.IsEnablePrivacyPassword Then
                Return True
            End If
            ' Reached only when the read/write user has neither password enabled.
            defCommon = GetItemByAccessType("ReadOnly")
            If defCommon.IsEnableAuthPassword Or _
                defCommon.IsEnablePrivacyPassword Then
                Return True
            End If
            Return False
        End Function
#End Region

    End Class

End Namespace
