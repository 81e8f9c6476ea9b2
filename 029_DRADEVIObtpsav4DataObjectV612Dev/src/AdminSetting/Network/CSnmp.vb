' Holds the SNMP settings as an XML-serialized object named Snmp. These include the general
' switch, switches for v1, v1/v2 and v3, write-community permission and the discovery user. They
' also cover the read and write security levels, the v3 authentication and encryption choices, the
' UDP port and the context name, plus nested community list, user list and trap settings. Flags
' are kept as True/False text, and the XmlIgnore Is... properties convert them with CBool and CStr
' so that only the strings reach the XML. The constructor fills every field, which Copy and Equals
' depend on because they call members of each field without null checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>SNMPの情報を取得します。</summary>
    <System.Xml.Serialization.XmlType("Snmp")> _
    Public Class CSnmp

#Region "メンバー変数"

        ''' <summary>有効無効</summary>
        Private myEnable As String

        ''' <summary>EnableSnmpV1V2 </summary>
        Private myEnableSnmpV1V2 As String

        ''' <summary>EnableSnmpV3 </summary>
        Private myEnableSnmpV3 As String

        ''' <summary>EnableSnmpV1 </summary>
        Private myEnableSnmpV1 As String

        ''' <summary>WriteCommunityPermission </summary>
        Private myWriteCommunityPermission As String

        ''' <summary>EnableDiscoveryUser </summary>
        Private myEnableDiscoveryUser As String

        ''' <summary>ReadUserSecurityLevel </summary>
        Private myReadUserSecurityLevel As String

        ''' <summary>WriteUserSecurityLevel </summary>
        Private myWriteUserSecurityLevel As String

        ''' <summary>Snmpv3AuthType </summary>
        Private mySnmpv3AuthType As String

        ''' <summary>Snmpv3Encryption </summary>
        Private mySnmpv3Encryption As String

        ''' <summary>UdpPortNo </summary>
        Private myUdpPortNo As String

        ''' <summary>ContextName </summary>
        Private myContextName As String

        ''' <summary>CommunityList </summary>
        Private myCommunityList As CCommunityList

        ''' <summary>UserList </summary>
        Private myUserList As CUserList

        ''' <summary>SnmpTrap </summary>
        Private mySnmpTrap As CSnmpTrap

#End Region

#Region "定数"

        ''' <summary>
        ''' These are the upper sizes of the community and user lists, exposed for callers. The
        ''' CommunityList and UserList setters here do not check them.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

        ''' <summary>
        ''' The read and write levels use the same three strings, so a value taken from one set
        ''' compares equal to the matching value in the other.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>
        ''' These are the candidate values for Snmpv3AuthType and Snmpv3Encryption. Both fields
        ''' start empty, which matches none of these constants.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

#End Region

        '----------
        ' プロパティ
        '----------
#Region "プロパティ"
        '----------------------------------------------------------
#Region "Property"

        ''' <summary>有効無効</summary>
        ''' <value>有効無効</value>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        ''' <summary>
        ''' Holds True or False text like the other flags, but unlike them it defaults to True.
        ''' </summary>
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property

        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get

            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get

            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property

        ''' <summary>
        ''' The port is kept as text, so no numeric or range check happens here. The constructor's
        ''' default is an empty string.
        ''' </summary>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get

            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property

        Public Property ContextName() As String
            Get
                Return myContextName
            End Get

            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals call members on this list, so it must not be set to Nothing. The same
        ''' holds for UserList and SnmpTrap.
        ''' </summary>
        Public Property CommunityList() As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property


        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property


#End Region

#End Region


        ''' <summary>コンストラクタ。</summary>
        Public Sub New()


            ' Boolean.FalseString is the same text that CStr(False) produces. Values written later
            ' through the Is... properties therefore compare equal to these defaults in Equals.
            myEnable = Boolean.FalseString
            myEnableSnmpV1V2 = Boolean.FalseString
            myEnableSnmpV3 = Boolean.FalseString
            myEnableSnmpV1 = Boolean.FalseString
            ' This is the only flag that starts enabled, so IsWriteCommunityPermission is True on
            ' a new instance.
            myWriteCommunityPermission = Boolean.TrueString
            myEnableDiscoveryUser = Boolean.FalseString
            ' Both security levels default to None. The auth type, encryption, port and context
            ' start empty rather than Nothing so that Equals can call String.Equals on them.
            myReadUserSecurityLevel = ReadUserSecurityLevel_None
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None
            mySnmpv3AuthType = String.Empty
            mySnmpv3Encryption = String.Empty
            myUdpPortNo = String.Empty
            myContextName = String.Empty
            myCommunityList = New CCommunityList
            myUserList = New CUserList
            mySnmpTrap = New CSnmpTrap
        End Sub

        ''' <summary>値のコピーを行います。</summary>
        Public Function Copy() As CSnmp

            ' New runs the constructor, and its fresh nested objects are then replaced below by
            ' the copies' results.
            Dim returnInfo As New CSnmp

            With returnInfo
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
                ' Nested objects take the result of their own Copy instead of this instance's
                ' reference, while the strings above are immutable and are assigned directly.
                .CommunityList = Me.CommunityList.Copy
                .UserList = Me.UserList.Copy
                .SnmpTrap = Me.SnmpTrap.Copy
            End With

            Return returnInfo

        End Function

        ''' <summary>等価判定を行います。</summary>
        ''' <param name="objInfo">比較するデータ。</param>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean

            ' Returns False at the first field that differs. The string checks are ordinal and
            ' case-sensitive, so True and true count as different. objInfo must not be Nothing.
            With objInfo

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
                ' The lists and the trap settings are compared by their own Equals methods.
                If Not Me.CommunityList.Equals(.CommunityList) Then Return False
                If Not Me.UserList.Equals(.UserList) Then Return False
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' Kept out of the XML. CBool reads True or False in any letter case, but text that is
        ''' neither Boolean nor numeric, such as On, throws InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get

            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property


        ''' <summary>
        ''' Uses the same conversion for the v1/v2 switch, and setting it writes the text True or
        ''' False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Works like IsEnable over the v3 switch, so reading it throws if EnableSnmpV3 holds
        ''' non-Boolean, non-numeric text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsEnableSnmpV1() As Boolean
            Get
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' A Boolean view of the write-community flag. A new instance returns True here because the
        ''' constructor stores TrueString.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Public Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Like the other views, the setter stores CStr(Value), the same text the constructor uses,
        ''' so a round trip through this property keeps Equals true against an untouched copy.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property


    End Class
End Namespace
