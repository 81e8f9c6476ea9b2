' Holds one set of SNMP network settings as an object that XmlSerializer reads and writes under
' the type name "Snmp". On/off settings are kept as the strings "True"/"False", so they serialize
' as element text. The XmlIgnore'd Is* properties read and write the same fields through
' CBool/CStr, giving callers a Boolean view without a second copy of the state. Copy builds a
' detached clone, and Equals compares every setting in declaration order. Security levels, SNMPv3
' choices and list maxima are public constants that nothing in this class checks against.
Imports System
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ' nodeName = "SNMP"
    ' return match xpath: "/p:PageScopeWebServices/p:AdminSetting/p:Network/p:Snmp"

    <XmlType("Snmp")> _
    Public Class CSnmp

        ''' <summary>
        ''' Stored as text so the XML holds "True"/"False"; the IsEnable view parses this with
        ''' CBool, so the field must stay text that CBool accepts, or that getter throws.
        ''' </summary>
        Private myEnable As String = "False"

        Public Property Enable() As String
            ' nodeName = "Enable"
            ' return match xpath: "Parent xpath"+dot+"/p:Enable"
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myEnableSnmpV1V2 As String = "False"

        Public Property EnableSnmpV1V2() As String
            ' nodeName = "EnableSnmpV1V2"
            ' return match xpath: "Parent xpath"+dot+"/p:EnableSnmpV1V2"
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal value As String)
                myEnableSnmpV1V2 = value
            End Set
        End Property

        Private myEnableSnmpV3 As String = "False"

        Public Property EnableSnmpV3() As String
            ' nodeName = "EnableSnmpV3"
            ' return match xpath: "Parent xpath"+dot+"/p:EnableSnmpV3"
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal value As String)
                myEnableSnmpV3 = value
            End Set
        End Property

        Private myEnableSnmpV1 As String = "False"

        Public Property EnableSnmpV1() As String
            ' nodeName = "EnableSnmpV1"
            ' return match xpath: "Parent xpath"+dot+"/p:EnableSnmpV1"
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal value As String)
                myEnableSnmpV1 = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "True", unlike the other flags here, which start as "False".
        ''' </summary>
        Private myWriteCommunityPermission As String = "True"

        Public Property WriteCommunityPermission() As String
            ' nodeName = "WriteCommunityPermission"
            ' return match xpath: "Parent xpath"+dot+"/p:WriteCommunityPermission"
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal value As String)
                myWriteCommunityPermission = value
            End Set
        End Property

        Private myEnableDiscoveryUser As String = "False"

        Public Property EnableDiscoveryUser() As String
            ' nodeName = "EnableDiscoveryUser"
            ' return match xpath: "Parent xpath"+dot+"/p:EnableDiscoveryUser"
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal value As String)
                myEnableDiscoveryUser = value
            End Set
        End Property

        ''' <summary>
        ''' Starts equal to ReadUserSecurityLevel_None; the setter takes any string, so values
        ''' outside the three constants are stored as given.
        ''' </summary>
        Private myReadUserSecurityLevel As String = "None"

        Public Const ReadUserSecurityLevel_None As String = "None"

        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"

        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Property ReadUserSecurityLevel() As String
            ' nodeName = "ReadUserSecurityLevel"
            ' return match xpath: "Parent xpath"+dot+"/p:ReadUserSecurityLevel"
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal value As String)
                myReadUserSecurityLevel = value
            End Set
        End Property

        Private myWriteUserSecurityLevel As String = "None"

        Public Const WriteUserSecurityLevel_None As String = "None"

        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"

        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Property WriteUserSecurityLevel() As String
            ' nodeName = "WriteUserSecurityLevel"
            ' return match xpath: "Parent xpath"+dot+"/p:WriteUserSecurityLevel"
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal value As String)
                myWriteUserSecurityLevel = value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty, which is neither Snmpv3AuthType_MD5 nor Snmpv3AuthType_SHA1; an unset type
        ''' therefore serializes and compares as "".
        ''' </summary>
        Private mySnmpv3AuthType As String = ""

        Public Const Snmpv3AuthType_MD5 As String = "Md5"

        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

        Public Property Snmpv3AuthType() As String
            ' nodeName = "Snmpv3AuthType"
            ' return match xpath: "Parent xpath"+dot+"/p:Snmpv3AuthType"
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal value As String)
                mySnmpv3AuthType = value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty, matching neither Snmpv3Encryption_DES nor Snmpv3Encryption_AES128bit,
        ''' until a caller assigns one.
        ''' </summary>
        Private mySnmpv3Encryption As String = ""

        Public Const Snmpv3Encryption_DES As String = "Des"

        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        Public Property Snmpv3Encryption() As String
            ' nodeName = "Snmpv3Encryption"
            ' return match xpath: "Parent xpath"+dot+"/p:Snmpv3Encryption"
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal value As String)
                mySnmpv3Encryption = value
            End Set
        End Property

        ''' <summary>
        ''' Port is kept as a string with no numeric or range check, so "" and non-numeric text pass
        ''' through Copy and Equals unchanged.
        ''' </summary>
        Private myUdpPortNo As String = ""

        Public Property UdpPortNo() As String
            ' nodeName = "UdpPortNo"
            ' return match xpath: "Parent xpath"+dot+"/p:UdpPortNo"
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal value As String)
                myUdpPortNo = value
            End Set
        End Property

        Private myContextName As String = ""

        Public Property ContextName() As String
            ' nodeName = "ContextName"
            ' return match xpath: "Parent xpath"+dot+"/p:ContextName"
            Get
                Return myContextName
            End Get
            Set(ByVal value As String)
                myContextName = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front because Copy and Equals call members on this object; if a caller sets
        ''' CommunityList to Nothing, those calls throw NullReferenceException.
        ''' </summary>
        Private myCommunityList As New CCommunityList()

        ''' <summary>
        ''' Upper bound for community entries, published for callers; nothing in this class counts
        ''' or trims CommunityList against it.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2

        Public Property CommunityList() As CCommunityList
            ' nodeName = "CommunityList"
            ' return match xpath: "Parent xpath"+dot+"/p:CommunityList"
            Get
                Return myCommunityList
            End Get
            Set(ByVal value As CCommunityList)
                myCommunityList = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as the community list: created up front because Copy and Equals call into it,
        ''' and setting it to Nothing makes them throw.
        ''' </summary>
        Private myUserList As New CUserList()

        ''' <summary>
        ''' Upper bound for user entries, published for callers; this class does not enforce it on
        ''' UserList.
        ''' </summary>
        Public Const UserList_Max As Integer = 3

        Public Property UserList() As CUserList
            ' nodeName = "UserList"
            ' return match xpath: "Parent xpath"+dot+"/p:UserList"
            Get
                Return myUserList
            End Get
            Set(ByVal value As CUserList)
                myUserList = value
            End Set
        End Property

        ''' <summary>
        ''' Created up front because Copy and Equals call its Copy and Equals; it must not be set to
        ''' Nothing before either is used.
        ''' </summary>
        Private mySnmpTrap As New CSnmpTrap()

        Public Property SnmpTrap() As CSnmpTrap
            ' nodeName = "SnmpTrap"
            ' return match xpath: "Parent xpath"+dot+"/p:SnmpTrap"
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal value As CSnmpTrap)
                mySnmpTrap = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクター			
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Function Copy : 本クラスののコピーを返します。
        ''' </summary>
        Public Function Copy() As CSnmp
            ' The clone starts with the constructor defaults, and every setting is then
            ' overwritten, so no default survives into the result.
            Dim objInfo As New CSnmp()
            With objInfo
                ' Strings are immutable, so assigning the reference gives the clone values that
                ' later edits to the source cannot change.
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
                ' The three child objects are cloned through their own Copy; assigning them
                ' directly would leave source and clone sharing, and mutating, the same lists and
                ' trap settings.
                .CommunityList = Me.CommunityList.Copy()
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' 各項目値比較処理
        ''' </summary>		
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' objInfo must not be Nothing, because the first member access on it throws. This
            ' overload takes a CSnmp, so calls with a CSnmp-typed argument bind here rather than
            ' to Object.Equals.
            With objInfo
                ' String.Equals is ordinal and case-sensitive: "true" and "True" count as
                ' different. The check stops at the first mismatch and returns False.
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
                ' Security levels are compared as raw strings, so an equal level written with
                ' different text is reported as a difference.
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
                ' The child objects decide equality through their own Equals, so how deep the
                ' comparison goes for the lists and trap settings depends on those classes.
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
            ' Reached only when all fifteen settings, the three children included, compared equal.
            Return True

        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only the string Enable property is
        ''' written, so each setting appears once.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text: "True" gives True, and "0" gives False. Empty or
                ' non-boolean text such as "" raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) yields "True" and CStr(False) yields "False", the same spellings as
                ' the defaults, so values set here still compare equal in Equals.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view over the same field as EnableSnmpV1V2; a write here is what that string
        ''' property returns afterwards.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV1V2 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Shares myEnableSnmpV3 with EnableSnmpV3, so the two properties can never disagree.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal value As Boolean)
                myEnableSnmpV3 = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Shares myEnableSnmpV1 with EnableSnmpV1; reading it throws if that string was set to
        ''' text CBool cannot parse.
        ''' </summary>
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
        ''' Starts out returning True, because the backing field defaults to "True".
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

        ''' <summary>
        ''' Shares myEnableDiscoveryUser with EnableDiscoveryUser, using the same CBool/CStr round
        ''' trip as the other Is* properties.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal value As Boolean)
                myEnableDiscoveryUser = CStr(value)
            End Set
        End Property


    End Class

End Namespace
