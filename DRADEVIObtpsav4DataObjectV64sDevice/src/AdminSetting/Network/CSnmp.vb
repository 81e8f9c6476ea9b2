' Stores SNMP settings as strings for XmlSerializer under the type name Snmp, together with three
' nested objects: a community list, a typed user list and a trap object. Boolean flags are kept as
' the text "True" or "False" and exposed through Is* properties that convert with CBool and CStr.
' Those properties carry XmlIgnore, so only the string form is serialized. Copy clones every
' string and duplicates each nested object through its own Copy. Equals compares the same fourteen
' properties in the same order and delegates to each nested object's Equals.
Imports DRADEVIO.bt.psa.v4

Namespace AdminSetting.Network
    ''' <summary>
    ''' The XML type name is Snmp rather than the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        Public Const CommunityList_Max As Integer = 2                     ' CommunityList : 2
        Public Const UserList_Max As Integer = 3                          ' UserList : 3
        ''' <summary>
        ''' The read and write security-level constants share the same three strings, so a value
        ''' from either set compares equal to its counterpart in the other. Both fields below
        ''' default to None.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>
        ''' The stored text is Md5 or Sha_1, not the display forms in the trailing comments, and
        ''' Equals matches it exactly.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"                   ' Snmpv3AuthType : MD5
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"                ' Snmpv3AuthType : SHA-1
        ''' <summary>
        ''' Stored as Des or Aes128, with this mixed case.
        ''' </summary>
        Public Const Snmpv3Encryption_DES As String = "Des"                 ' Snmpv3Encryption : DES
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"        ' Snmpv3Encryption : AES128bit
        ''' <summary>
        ''' The flags start as the text "False", except WriteCommunityPermission, which starts as
        ''' "True". These are the forms CBool reads in the Is* getters.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEnableSnmpV1V2 As String = "False"
        Private myEnableSnmpV3 As String = "False"
        Private myWriteCommunityPermission As String = "True"
        Private myEnableDiscoveryUser As String = "False"
        Private myReadUserSecurityLevel As String = "None"
        Private myWriteUserSecurityLevel As String = "None"
        ''' <summary>
        ''' These start empty, meaning no auth type, encryption, port or context name is chosen
        ''' until a caller sets one. UdpPortNo is kept as text, so no numeric range is checked here.
        ''' </summary>
        Private mySnmpv3AuthType As String = ""
        Private mySnmpv3Encryption As String = ""
        Private myUdpPortNo As String = ""
        Private myContextName As String = ""
        ''' <summary>
        ''' The nested objects are created eagerly so that Copy and Equals can call into them on a
        ''' new instance without a Nothing check.
        ''' </summary>
        Private myCommunityList As New Parameter.CCommunityList
        Private myUserList As New CUserList
        Private mySnmpTrap As New Parameter.CSnmpTrap
        ''' <summary>
        ''' Raw text behind IsEnable. Text assigned here is stored as given, and the Boolean getter
        ''' must later be able to convert it.
        ''' </summary>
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
        ''' <summary>
        ''' Expected to hold one of the ReadUserSecurityLevel_ constants. The setter accepts any
        ''' text.
        ''' </summary>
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
        ''' The setter keeps the caller's list instance, so the two objects then share it; Copy
        ''' gives an independent one.
        ''' </summary>
        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
                myCommunityList = Value
            End Set
        End Property
        ''' <summary>
        ''' The user list is a CUserList, so its Copy and Equals work element by element and depend
        ''' on element order.
        ''' </summary>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
        ''' <summary>
        ''' Builds a new object whose strings are assigned directly. Strings are immutable, so this
        ''' is enough for them, while each of the three nested objects is cloned so the copy can be
        ''' changed without affecting this instance.
        ''' </summary>
        Public Function Copy() As CSnmp
            Dim objInfo As New CSnmp()
            With objInfo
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
                ' Each nested object is cloned through its own Copy. For the user list this clones
                ' every user in order.
                .CommunityList = Me.CommunityList.Copy()
                .UserList = Me.UserList.Copy()
                .SnmpTrap = Me.SnmpTrap.Copy()
            End With
            Return (objInfo)
        End Function
        ''' <summary>
        ''' Returns False at the first property that differs and True only when all fourteen match.
        ''' String checks are exact and case-sensitive. The parameter and this object's string and
        ''' nested properties must not be Nothing. This overload does not override
        ''' Object.Equals(Object).
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
                If Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then
                    Return (False)
                End If
                If Me.EnableSnmpV3.Equals(.EnableSnmpV3) = False Then
                    Return (False)
                End If
                If Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then
                    Return (False)
                End If
                If Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then
                    Return (False)
                End If
                If Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then
                    Return (False)
                End If
                If Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then
                    Return (False)
                End If
                If Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then
                    Return (False)
                End If
                If Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then
                    Return (False)
                End If
                If Me.UdpPortNo.Equals(.UdpPortNo) = False Then
                    Return (False)
                End If
                If Me.ContextName.Equals(.ContextName) = False Then
                    Return (False)
                End If
                If Me.CommunityList.Equals(.CommunityList) = False Then
                    Return (False)
                End If
                ' CUserList.Equals compares by index, so the same users in a different order make
                ' the settings unequal.
                If Me.UserList.Equals(.UserList) = False Then
                    Return (False)
                End If
                If Me.SnmpTrap.Equals(.SnmpTrap) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
#Region "Property Name (Boolean)"
        ''' <summary>
        ''' CBool accepts "True" or "False" in any letter case, so "true" reads as True here even
        ''' though Equals still tells "true" from "True". Text CBool cannot convert, such as an
        ''' empty string, makes the getter throw InvalidCastException. The setter writes
        ''' CStr(Value), which is exactly "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Same conversion over myEnableSnmpV1V2, which starts as "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Same conversion over myEnableSnmpV3, which starts as "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Same conversion; this flag alone starts as "True", so a new object reads True here.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Same conversion over myEnableDiscoveryUser; setting it through this property normalises
        ''' the text to "True" or "False".
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsEnableDiscoveryUser() As Boolean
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
