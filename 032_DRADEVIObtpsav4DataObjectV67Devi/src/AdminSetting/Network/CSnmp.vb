' Holds SNMP settings as XML-serializable text fields under the type name Snmp: switches for the
' service and its v1/v2 and v3 variants, SNMPv3 user security and crypto choices, a UDP port, a
' context name, and nested community-list, user-list and trap objects. The constructor sets every
' field, Copy rebuilds an instance field by field using the nested objects' Copy methods, and
' Equals walks the same fields in the same order. Unlike the mail classes, the switches are stored
' as "True"/"False", and the Is* wrappers convert them with CBool and CStr, so they depend on that
' text form.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        ''' <summary>
        ''' Enable, EnableSnmpV1V2, EnableSnmpV3, WriteCommunityPermission and EnableDiscoveryUser
        ''' hold Boolean texts that the Is* wrappers read through CBool.
        ''' </summary>
        Private myEnable As String
        Private myEnableSnmpV1V2 As String
        Private myEnableSnmpV3 As String
        Private myWriteCommunityPermission As String
        Private myEnableDiscoveryUser As String
        ''' <summary>
        ''' Each security level holds one of the texts None, AuthPassword or AuthPrivPassword; the
        ''' Read and Write constant sets share the same texts.
        ''' </summary>
        Private myReadUserSecurityLevel As String
        Private myWriteUserSecurityLevel As String
        Private mySnmpv3AuthType As String
        Private mySnmpv3Encryption As String
        ''' <summary>
        ''' The port is kept as text with no numeric check, and the constructor leaves it blank.
        ''' </summary>
        Private myUdpPortNo As String
        Private myContextName As String
        Private myCommunityList As CCommunityList
        Private myUserList As CUserList
        Private mySnmpTrap As CSnmpTrap

        ''' <summary>
        ''' Public size limits for the community and user lists, published as constants for other
        ''' code to read.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' The auth and encryption constants use mixed-case texts such as "Sha_1" and "Aes128";
        ''' Equals is ordinal, so a stored value must match these spellings exactly to compare
        ''' equal.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"


        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get

            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property


        Public Property EnableSnmpV1V2() As String
            Get
                Return Me.myEnableSnmpV1V2
            End Get

            Set(ByVal Value As String)
                Me.myEnableSnmpV1V2 = Value
            End Set
        End Property

        Public Property EnableSnmpV3() As String
            Get
                Return Me.myEnableSnmpV3
            End Get

            Set(ByVal Value As String)
                Me.myEnableSnmpV3 = Value
            End Set
        End Property


        Public Property WriteCommunityPermission() As String
            Get
                Return Me.myWriteCommunityPermission
            End Get

            Set(ByVal Value As String)
                Me.myWriteCommunityPermission = Value
            End Set
        End Property

        Public Property EnableDiscoveryUser() As String
            Get
                Return Me.myEnableDiscoveryUser
            End Get

            Set(ByVal Value As String)
                Me.myEnableDiscoveryUser = Value
            End Set
        End Property


        Public Property ReadUserSecurityLevel() As String
            Get
                Return Me.myReadUserSecurityLevel
            End Get

            Set(ByVal Value As String)
                Me.myReadUserSecurityLevel = Value
            End Set
        End Property

        Public Property WriteUserSecurityLevel() As String
            Get
                Return Me.myWriteUserSecurityLevel
            End Get

            Set(ByVal Value As String)
                Me.myWriteUserSecurityLevel = Value
            End Set
        End Property

        Public Property Snmpv3AuthType() As String
            Get
                Return Me.mySnmpv3AuthType
            End Get

            Set(ByVal Value As String)
                Me.mySnmpv3AuthType = Value
            End Set
        End Property

        Public Property Snmpv3Encryption() As String
            Get
                Return Me.mySnmpv3Encryption
            End Get

            Set(ByVal Value As String)
                Me.mySnmpv3Encryption = Value
            End Set
        End Property

        Public Property UdpPortNo() As String
            Get
                Return Me.myUdpPortNo
            End Get

            Set(ByVal Value As String)
                Me.myUdpPortNo = Value
            End Set
        End Property

        Public Property ContextName() As String
            Get
                Return Me.myContextName
            End Get

            Set(ByVal Value As String)
                Me.myContextName = Value
            End Set
        End Property

        Public Property CommunityList() As CCommunityList
            Get
                Return Me.myCommunityList
            End Get

            Set(ByVal Value As CCommunityList)
                Me.myCommunityList = Value
            End Set
        End Property

        Public Property UserList() As CUserList
            Get
                Return Me.myUserList
            End Get

            Set(ByVal Value As CUserList)
                Me.myUserList = Value
            End Set
        End Property

        ''' <summary>
        ''' SnmpTrap can be replaced like the two lists; assigning Nothing here makes Copy and
        ''' Equals throw NullReferenceException.
        ''' </summary>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return Me.mySnmpTrap
            End Get

            Set(ByVal Value As CSnmpTrap)
                Me.mySnmpTrap = Value
            End Set
        End Property

        ''' <summary>
        ''' Only WriteCommunityPermission starts as "True"; the other switches start as "False". The
        ''' auth type, encryption, port and context name start blank, matching none of the constants
        ''' above, and the three nested objects are created here, so Copy and Equals find them set
        ''' on a new object.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myEnableSnmpV1V2 = "False"
            myEnableSnmpV3 = "False"
            myWriteCommunityPermission = "True"
            myEnableDiscoveryUser = "False"
            myReadUserSecurityLevel = ReadUserSecurityLevel_None
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None
            mySnmpv3AuthType = ""
            mySnmpv3Encryption = ""
            myUdpPortNo = ""
            myContextName = ""
            myCommunityList = New CCommunityList
            myUserList = New CUserList
            mySnmpTrap = New CSnmpTrap
        End Sub
        ''' <summary>
        ''' Every string is assigned directly, which shares immutable string instances;
        ''' CommunityList, UserList and SnmpTrap go through their own Copy methods, and a Nothing
        ''' value in any of them throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CSnmp
            Dim objCopy As New CSnmp
            With objCopy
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

            Return objCopy
        End Function
        ''' <summary>
        ''' Returns False at the first field whose ordinal String.Equals fails, and leaves the three
        ''' nested objects to their own Equals. Being Overloads rather than Overrides, it applies
        ''' only to arguments typed CSnmp, and a Nothing argument or field throws
        ''' NullReferenceException. Example: "True" against "true" returns False here, although
        ''' CBool reads both as True.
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
                If Not Me.CommunityList.Equals(.CommunityList) Then Return False
                If Not Me.UserList.Equals(.UserList) Then Return False
                If Not Me.SnmpTrap.Equals(.SnmpTrap) Then Return False

            End With
            Return True
        End Function
        ''' <summary>
        ''' XmlIgnore keeps the Boolean views out of the XML, so only the text fields are
        ''' serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, or a numeric string, where
                ' zero gives False; any other text, such as "On", throws InvalidCastException, so
                ' these switches must not hold On/Off texts.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", so a value written here always reads
                ' back through CBool.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(Me.myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(Me.myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' WriteCommunityPermission defaults to "True", so this is the only wrapper that
                ' reads true on a new object.
                Return CBool(Me.myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                Me.myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' Uses the same CBool/CStr round trip as the other switches.
                Return CBool(Me.myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
