' Holds the SNMP settings: on/off flags and security choices as text, plus three nested objects
' for communities, SNMPv3 users and traps. The constructor fills every field, so a new instance
' has no Nothing members. The flags start as "True"/"False" text, and the Is* properties, hidden
' from XML, convert between that text and Boolean through Visual Basic's implicit conversions.
' Copy rebuilds the object from a fresh default instance and copies nested parts through their own
' Copy. Equals compares the same fourteen members in the same order, so a new member belongs in
' the constructor, Copy and Equals together.
Namespace AdminSetting.Network
    ' SNMP設定情報を保持するクラス
    <Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp

        ''' <summary>
        ''' These fields have no initializers; New is what makes them non-Nothing, and Equals
        ''' depends on that because it calls Equals on this object's values.
        ''' </summary>
        Private myEnable As String
        Private myEnableSnmpV1V2 As String
        Private myEnableSnmpV3 As String
        Private myWriteCommunityPermission As String
        Private myEnableDiscoveryUser As String
        Private myReadUserSecurityLevel As String
        Private myWriteUserSecurityLevel As String
        Private mySnmpv3AuthType As String
        Private mySnmpv3Encryption As String
        Private myUdpPortNo As String
        Private myContextName As String
        Private myCommunityList As Parameter.CCommunityList
        Private myUserList As CUserList
        Private mySnmpTrap As Parameter.CSnmpTrap

#Region "定数定義"
        Public Const CommunityList_Max As Integer = 2

        Public Const UserList_Max As Integer = 3
        ''' <summary>
        ''' The read and write security levels share the same three strings, so a value valid for
        ''' one is valid for the other; the constructor's "None" default for both matches the None
        ''' constants.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"

        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"

        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Const WriteUserSecurityLevel_None As String = "None"

        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"

        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' These are the SNMPv3 authentication and encryption choices. The constructor leaves both
        ''' properties as an empty string, which matches none of these constants until a value is
        ''' set.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"

        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        Public Const Snmpv3Encryption_DES As String = "Des"

        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region
#Region "プロパティ"
        '' <summary>機能の有効/無効</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(value As String)
                myEnable = value
            End Set
        End Property
        '' <summary>SNMP V1・V2機能の有効/無効</summary>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(value As String)
                myEnableSnmpV1V2 = value
            End Set
        End Property
        '' <summary>SNMP V3機能の有効/無効</summary>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(value As String)
                myEnableSnmpV3 = value
            End Set
        End Property

        ''' <summary>書込みコミュニティ権限を有効にする/しない</summary>
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(value As String)
                myWriteCommunityPermission = value
            End Set
        End Property
        ''' <summary>ディスカバリユーザーの有効/無効</summary>
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(value As String)
                myEnableDiscoveryUser = value
            End Set
        End Property

        ''' <summary>読み込みユーザー　セキュリティレベル</summary>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(value As String)
                myReadUserSecurityLevel = value
            End Set
        End Property

        ''' <summary>書き込みユーザー　セキュリティレベル</summary>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(value As String)
                myWriteUserSecurityLevel = value
            End Set
        End Property

        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(value As String)
                mySnmpv3AuthType = value
            End Set
        End Property

        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(value As String)
                mySnmpv3Encryption = value
            End Set
        End Property

        '' <summary>Udp ポート番号</summary>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(value As String)
                myUdpPortNo = value
            End Set
        End Property
        ''' <summary> コンテキスト名 </summary>
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(value As String)
                myContextName = value
            End Set
        End Property
        '' <summary>コミュニティ</summary>
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(value As Parameter.CCommunityList)
                myCommunityList = value
            End Set
        End Property
        '' <summary>ユーザ</summary>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(value As CUserList)
                myUserList = value
            End Set
        End Property
        ''<summary>トラップ</summary>
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(value As Parameter.CSnmpTrap)
                mySnmpTrap = value
            End Set
        End Property
#End Region

#Region "メソッド(Copy,Equals)"
        ''' <summary>
        ''' Sets every field so that Copy, Equals and the Is* getters work on a new object. Flags
        ''' use "True"/"False" text because the Is* properties convert by Boolean parsing; a flag
        ''' written as "On" would make its Is* getter throw InvalidCastException.
        ''' WriteCommunityPermission is the only flag that starts enabled. The three nested objects
        ''' are created here, so each instance owns its own lists and trap settings.
        ''' </summary>
        Public Sub New()
            ' デフォルト値を設定
            myEnable = "False"
            myEnableSnmpV1V2 = "False"
            myEnableSnmpV3 = "False"
            myWriteCommunityPermission = "True"
            myEnableDiscoveryUser = "False"
            myReadUserSecurityLevel = "None"
            myWriteUserSecurityLevel = "None"
            mySnmpv3AuthType = ""
            mySnmpv3Encryption = ""
            myUdpPortNo = ""
            myContextName = ""
            myCommunityList = New Parameter.CCommunityList()
            myUserList = New CUserList()
            mySnmpTrap = New Parameter.CSnmpTrap()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CSnmp
            ' Starts from a default CSnmp and overwrites every member. Strings are assigned
            ' directly, while CommunityList, UserList and SnmpTrap receive the result of their own
            ' Copy; CUserList.Copy, for example, copies each user in order.
            Dim objClone As New CSnmp()
            With objClone
                .Enable = Enable
                .EnableSnmpV1V2 = EnableSnmpV1V2
                .EnableSnmpV3 = EnableSnmpV3
                .WriteCommunityPermission = WriteCommunityPermission
                .EnableDiscoveryUser = EnableDiscoveryUser
                .ReadUserSecurityLevel = ReadUserSecurityLevel
                .WriteUserSecurityLevel = WriteUserSecurityLevel
                .Snmpv3AuthType = Snmpv3AuthType
                .Snmpv3Encryption = Snmpv3Encryption
                .UdpPortNo = UdpPortNo
                .ContextName = ContextName
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy
                .SnmpTrap = SnmpTrap.Copy
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CSnmp) As Boolean
            ' Returns False at the first differing member, comparing strings with ordinal,
            ' case-sensitive String.Equals; a Nothing argument throws NullReferenceException. The
            ' nested parts compare through their own Equals, which for CUserList means the same
            ' count and equal users at the same positions. Example: two objects that differ only
            ' in UdpPortNo, "161" against "", come out unequal at the tenth check.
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

            Return True
        End Function

#End Region
#Region "プロパティ(Is,IsNot)"
        ''' <summary>
        ''' The getter converts the stored text to Boolean implicitly. "True"/"False" in any letter
        ''' case works, and so does numeric text, where nonzero is True; other text such as "On" or
        ''' "" throws InvalidCastException. The setter stores the Boolean's text form, so after a
        ''' set the XML value is "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(value As Boolean)
                Me.myEnable = value
            End Set
        End Property
        ' SNMPv1v2cを有効にする/しない
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' This applies the same text-to-Boolean conversion to EnableSnmpV1V2, so its
                ' "False" default reads as False.
                Return Me.myEnableSnmpV1V2
            End Get
            Set(value As Boolean)
                Me.myEnableSnmpV1V2 = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' This converts EnableSnmpV3 the same way; a value set through the string property
                ' must stay Boolean-parsable for this getter.
                Return Me.myEnableSnmpV3
            End Get
            Set(value As Boolean)
                Me.myEnableSnmpV3 = value
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' The constructor default "True" makes this read True on a new object, unlike the
                ' other flags.
                Return Me.myWriteCommunityPermission
            End Get
            Set(value As Boolean)
                Me.myWriteCommunityPermission = value
            End Set
        End Property

        ''' <summary>ディスカバリユーザの有効/無効</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' The "False" default from New reads as False, and the setter writes "True" or
                ' "False" back into EnableDiscoveryUser.
                Return Me.myEnableDiscoveryUser
            End Get
            Set(value As Boolean)
                Me.myEnableDiscoveryUser = value
            End Set
        End Property

#End Region


    End Class
End Namespace
