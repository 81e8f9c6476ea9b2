' Holds SNMP settings: Boolean flags kept as the text "True"/"False", read and write security
' levels, SNMPv3 algorithm names, a UDP port, a context name, and three nested objects for
' communities, users and traps. Under XmlSerializer the strings and nested objects are written
' under the type name Snmp. The Is... properties in the XmlIgnore region convert the flag text to
' and from Boolean with CBool and CStr. Copy rebuilds the object and hands each nested object to
' its own Copy. Equals compares the strings and then calls each nested object's Equals, so a new
' member must be added to both methods.
Namespace AdminSetting.Network
    ''' <summary>
    ''' SNMP 
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        ''' <summary>
        ''' Flag stored as text. The default "False" is what CStr(False) produces, so IsEnable reads
        ''' and writes the same form.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' EnableSnmpV1V2, EnableSnmpV3 and EnableSnmpV1 are independent fields; nothing in this
        ''' class keeps them consistent with one another.
        ''' </summary>
        Private myEnableSnmpV1V2 As String = "False"
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        Private myEnableSnmpV3 As String = "False"
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        Private myEnableSnmpV1 As String = "False"
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        ''' <summary>
        ''' This is the only flag here that starts as "True", so IsWriteCommunityPermission reads
        ''' True on a new instance.
        ''' </summary>
        Private myWriteCommunityPermission As String = "True"
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        Private myEnableDiscoveryUser As String = "False"
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property
        ''' <summary>
        ''' The default "None" is the same text as ReadUserSecurityLevel_None. The setter takes any
        ''' string without checking it against the constants.
        ''' </summary>
        Private myReadUserSecurityLevel As String = "None"
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Uses the same three levels as the read user but is held separately, so the read and
        ''' write users can have different levels.
        ''' </summary>
        Private myWriteUserSecurityLevel As String = "None"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty, which matches neither Snmpv3AuthType constant until a value is assigned.
        ''' </summary>
        Private mySnmpv3AuthType As String = ""
        ''' <summary>
        ''' When authentication type is Md5
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>
        ''' When authentication type is Sha_1
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        ''' <summary>
        ''' Also starts empty, matching neither Snmpv3Encryption constant.
        ''' </summary>
        Private mySnmpv3Encryption As String = ""
        ''' <summary>
        ''' When encryption algorithm is Des
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        ''' <summary>
        ''' When encryption algorithm is Aes128
        ''' </summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        ''' <summary>
        ''' The port is kept as text. No numeric range is checked here, and an empty string is
        ''' stored and compared like any other value.
        ''' </summary>
        Private myUdpPortNo As String = ""
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        Private myContextName As String = ""
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance, so CommunityList is not Nothing on a new object unless a
        ''' caller assigns Nothing.
        ''' </summary>
        Private myCommunityList As New Parameter.CCommunityList

        ''' <summary>
        ''' This limit is published for callers. Copy and Equals do not consult it, and the list
        ''' itself accepts any count.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2

        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
                myCommunityList = Value
            End Set
        End Property
        Private myUserList As New CUserList

        ''' <summary>
        ''' Like CommunityList_Max, this limit of three users is declared for callers and is not
        ''' applied by this class.
        ''' </summary>
        Public Const UserList_Max As Integer = 3

        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly like the two lists, so Copy and Equals can call into it on a new
        ''' instance.
        ''' </summary>
        Private mySnmpTrap As New Parameter.CSnmpTrap

        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor required by XmlSerializer; defaults come from the field
        ''' initializers.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>Copied class</returns>
        Public Function Copy() As CSnmp
            Try
                Dim obj As New CSnmp()

                With obj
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
                    ' Each nested object goes through its own Copy instead of sharing the
                    ' reference. Editing the copy's lists or trap settings therefore does not
                    ' reach the source.
                    .CommunityList = Me.CommunityList.Copy
                    .UserList = Me.UserList.Copy
                    .SnmpTrap = Me.SnmpTrap.Copy
                End With

                Return obj
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">target instance</param>
        ''' <returns>True/False</returns>
        ''' <remarks>True - equals 
        ''' False - not equal</remarks>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            Try
                With objInfo
                    ' Strings compare ordinally and case-sensitively, so "True" and "true" count
                    ' as different even though CBool reads both as True. The three nested objects
                    ' are compared by their own Equals methods.
                    If Not Me.Enable.Equals(.Enable) OrElse _
                       Not Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) OrElse _
                       Not Me.EnableSnmpV3.Equals(.EnableSnmpV3) OrElse _
                       Not Me.EnableSnmpV1.Equals(.EnableSnmpV1) OrElse _
                       Not Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) OrElse _
                       Not Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) OrElse _
                       Not Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) OrElse _
                       Not Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) OrElse _
                       Not Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) OrElse _
                       Not Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) OrElse _
                       Not Me.UdpPortNo.Equals(.UdpPortNo) OrElse _
                       Not Me.ContextName.Equals(.ContextName) OrElse _
                       Not Me.CommunityList.Equals(.CommunityList) OrElse _
                       Not Me.UserList.Equals(.UserList) OrElse _
                       Not Me.SnmpTrap.Equals(.SnmpTrap) _
                   Then
                        Return False
                    End If

                End With
                Return True
            Finally

            End Try


        End Function

#Region "XmlIgnore"
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get

                ' CBool accepts "True"/"False" in any letter case and numeric text such as "0".
                ' Any other text, including "", raises InvalidCastException.
                Return CBool(myEnable)


            End Get
            Set(ByVal Value As Boolean)
                ' CStr(Value) writes "True" or "False", so after any set the field holds one of
                ' those two exact strings.
                myEnable = CStr(Value)
            End Set
        End Property

        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get

                ' Uses the same conversion as IsEnable. For example, a stored "False" reads False,
                ' and setting True stores "True".
                Return CBool(myEnableSnmpV1V2)


            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get

                Return CBool(myEnableSnmpV3)


            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get

                Return CBool(myEnableSnmpV1)


            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of the one flag that defaults to "True".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get

                Return CBool(myWriteCommunityPermission)

            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' This is the last Boolean view. The security levels, the SNMPv3 algorithm fields and the
        ''' port have none and stay text only.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get

                Return CBool(myEnableDiscoveryUser)


            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property
#End Region
    End Class
End Namespace
