' Holds SNMP settings under XML type name "Snmp". These are version enable flags, write
' permission, discovery user, v3 security levels, auth and encryption names, UDP port and context
' name. Three nested members hold communities, users and traps. Flags are stored as "True"/"False"
' text, and six have Boolean Is* views marked XmlIgnore that convert through CBool and CStr on the
' same backing fields. Copy duplicates the twelve strings and calls Copy on the three nested
' members; the typed Equals checks the same fifteen members in the same order.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:Snmp<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(TypeName:="Snmp")> _
     Public Class CSnmp

#Region "Property"

        ''' <summary>
        ''' Starts as "False". This spelling matters because IsEnable parses it with CBool, which
        ''' accepts "True"/"False" in any letter case or numeric text. An empty string or a word
        ''' such as "On" makes CBool throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = CType(False, String)
        ''' <summary>Enable</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1V2, EnableSnmpV3 and EnableSnmpV1 are independent flags; nothing here keeps
        ''' them consistent with each other or with Enable.
        ''' </summary>
        Private myEnableSnmpV1V2 As String = CType(False, String)
        ''' <summary>EnableSnmpV1V2</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        Private myEnableSnmpV3 As String = CType(False, String)
        ''' <summary>EnableSnmpV3</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property

        Private myEnableSnmpV1 As String = CType(False, String)
        ''' <summary>EnableSnmpV1</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property

        ''' <summary>
        ''' The only flag that starts as "True". A new object therefore reads
        ''' IsWriteCommunityPermission = True while the other five Boolean views read False.
        ''' </summary>
        Private myWriteCommunityPermission As String = CType(True, String)
        ''' <summary>WriteCommunityPermission</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "False", so IsEnableDiscoveryUser reads False on a new object.
        ''' </summary>
        Private myEnableDiscoveryUser As String = CType(False, String)
        ''' <summary>EnableDiscoveryUser</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "None". The ReadUserSecurityLevel_ constants name three levels, and the
        ''' WriteUserSecurityLevel_ constants repeat the same three spellings for the write side.
        ''' </summary>
        Private myReadUserSecurityLevel As String = CType(ReadUserSecurityLevel_None, String)
        ''' <summary>ReadUserSecurityLevel</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "None", independently of the read level; the two can hold different levels.
        ''' </summary>
        Private myWriteUserSecurityLevel As String = CType(WriteUserSecurityLevel_None, String)
        ''' <summary>WriteUserSecurityLevel</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty, although the class names two spellings for it, "Md5" and "Sha_1". Equals
        ''' compares exactly, so "MD5" and "Md5" differ.
        ''' </summary>
        Private mySnmpv3AuthType As String = ""
        ''' <summary>Snmpv3AuthType</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property

        ''' <summary>
        ''' Also starts empty, with "Des" and "Aes128" named by the Snmpv3Encryption_ constants; the
        ''' setter accepts any text.
        ''' </summary>
        Private mySnmpv3Encryption As String = ""
        ''' <summary>Snmpv3Encryption</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text with no range or numeric check, and compared as an ordinary string in
        ''' Equals.
        ''' </summary>
        Private myUdpPortNo As String = ""
        ''' <summary>UDP-PortNo</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty and is copied and compared like the other strings.
        ''' </summary>
        Private myContextName As String = ""
        ''' <summary>ContextName</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

        ''' <summary>
        ''' The three nested members are created eagerly, so none is Nothing on a new object. Copy
        ''' and Equals call members on each of them and would throw NullReferenceException if a
        ''' caller set one to Nothing.
        ''' </summary>
        Private myCommunityList As New Parameter.CCommunityList
        ''' <summary>CommunityList</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        Private myUserList As New CUserList
        ''' <summary>UserList</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the two lists above, SnmpTrap is copied and compared through its own Copy and
        ''' Equals.
        ''' </summary>
        Private mySnmpTrap As New Parameter.CSnmpTrap
        ''' <summary>SnmpTrap</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property

        ''' <summary>CommunityList_Max</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const CommunityList_Max As Integer = 2

        ''' <summary>UserList_Max</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const UserList_Max As Integer = 3

        ''' <summary>ReadUserSecurityLevel_None</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const ReadUserSecurityLevel_None As String = "None"

        ''' <summary>ReadUserSecurityLevel_AuthPassword</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"

        ''' <summary>ReadUserSecurityLevel_AuthPrivPassword</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>WriteUserSecurityLevel_None</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const WriteUserSecurityLevel_None As String = "None"

        ''' <summary>WriteUserSecurityLevel_AuthPassword</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"

        ''' <summary>WriteUserSecurityLevel_AuthPrivPassword</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>Snmpv3AuthType_MD5</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"

        ''' <summary>Snmpv3AuthType_SHA1</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        ''' <summary>Snmpv3Encryption_DES</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Snmpv3Encryption_DES As String = "Des"

        ''' <summary>Snmpv3Encryption_AES128bit</summary>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' CSnmpオブジェクトのコピー
        ''' </summary>
        ''' <returns>CSnmpオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As CSnmp
            ' Each of the twelve strings is copied as a reference, which is enough because strings
            ' are immutable. The nested members get their own Copy calls below.
            Dim objInfo As New CSnmp

            With objInfo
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
                ' The three nested members receive the results of their own Copy methods instead
                ' of this object's references; how independent the copy's contents are depends on
                ' those methods.
                .CommunityList = Me.CommunityList.Copy
                .UserList = Me.UserList.Copy
                .SnmpTrap = Me.SnmpTrap.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CSnmpオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCSnmpオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean

            ' objInfo must not be Nothing. Flags are compared as text, so "True" and "true" differ
            ' here even though CBool reads both as True.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False

                If Not EnableSnmpV1V2.Equals(.EnableSnmpV1V2) Then Return False

                If Not EnableSnmpV3.Equals(.EnableSnmpV3) Then Return False

                If Not EnableSnmpV1.Equals(.EnableSnmpV1) Then Return False

                If Not WriteCommunityPermission.Equals(.WriteCommunityPermission) Then Return False

                If Not EnableDiscoveryUser.Equals(.EnableDiscoveryUser) Then Return False

                If Not ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) Then Return False

                If Not WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) Then Return False

                If Not Snmpv3AuthType.Equals(.Snmpv3AuthType) Then Return False

                If Not Snmpv3Encryption.Equals(.Snmpv3Encryption) Then Return False

                If Not UdpPortNo.Equals(.UdpPortNo) Then Return False

                If Not ContextName.Equals(.ContextName) Then Return False

                ' The nested members come last and use their own Equals overloads. They are
                ' reached only after all twelve strings matched.
                If Not CommunityList.Equals(.CommunityList) Then Return False

                If Not UserList.Equals(.UserList) Then Return False

                If Not SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With

            ' Reached only when all fifteen members matched.
            Return True
        End Function

        ''' <summary>
        ''' Enable が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool turns the stored text into a Boolean. The default "False" gives False,
                ' while "" or "On" raise InvalidCastException instead of returning a value.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", so assigning through this view always leaves text
                ' the getter can parse again.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1V2 が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same conversion as IsEnable. A value set directly through EnableSnmpV1V2 must be
                ' readable by CBool for this getter to succeed.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", replacing any other spelling such as "true".
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV3 が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' Parses EnableSnmpV3 with CBool; the default "False" gives False.
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores CStr of the Boolean, "True" or "False".
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' EnableSnmpV1 が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                ' Parses EnableSnmpV1 with CBool; any text CBool rejects raises
                ' InvalidCastException here.
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False" in the field that EnableSnmpV1 serializes.
                myEnableSnmpV1 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' WriteCommunityPermission が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' Reads True on a new object, because the field starts as "True".
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", which Equals then compares as text.
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' EnableDiscoveryUser が　ON か OFF か？
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
         Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Parses EnableDiscoveryUser with CBool; the default "False" gives False.
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False" in the same backing field as EnableDiscoveryUser.
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
