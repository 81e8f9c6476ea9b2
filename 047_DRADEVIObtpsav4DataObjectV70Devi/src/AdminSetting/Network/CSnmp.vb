' Holds the SNMP agent settings as strings that XmlSerializer writes under the type name Snmp.
' These are the enable switches for the agent, v1/v2 and v3, the read and write user security
' levels, the v3 authentication and encryption choices, the UDP port, and the context name. Three
' nested objects hold the community list, the user list and the trap settings. Unlike the S/MIME
' settings, the switches store the text "True" or "False", and each has an XmlIgnore Boolean
' property that converts the same field with CBool and CStr. Copy duplicates the nested objects
' through their own Copy methods, and Equals walks every field in declaration order, stopping at
' the first difference.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="Snmp")> _
    Public Class CSnmp

        ''' <summary>
        ''' Public limits on the community and user entry counts. Nothing in this class checks list
        ''' sizes against them.
        ''' </summary>
        Public Const CommunityList_Max As Integer = 2
        Public Const UserList_Max As Integer = 3

        ''' <summary>
        ''' The read and write levels use the same three strings. A value taken from either set can
        ''' therefore be stored in either property, and Equals treats the two sets alike.
        ''' </summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        ''' <summary>
        ''' Stored text for the v3 authentication and encryption choices. Both fields start as "",
        ''' which matches none of these constants.
        ''' </summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        ''' <summary>
        ''' Switch fields hold "True" or "False" text. The Is getters parse them with CBool, so text
        ''' that is neither a Boolean word nor a number, such as "" or "On", makes the getter throw
        ''' InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEnableSnmpV1V2 As String = "False"
        Private myEnableSnmpV3 As String = "False"
        ''' <summary>
        ''' WriteCommunityPermission is the only switch that starts as "True".
        ''' </summary>
        Private myWriteCommunityPermission As String = "True"
        Private myEnableDiscoveryUser As String = "False"
        Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
        Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None
        Private mySnmpv3AuthType As String = ""
        Private mySnmpv3Encryption As String = ""
        ''' <summary>
        ''' The port and context name are kept as text and start empty; nothing here parses or
        ''' range-checks them.
        ''' </summary>
        Private myUdpPortNo As String = ""
        Private myContextName As String = ""

        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into them on a new instance; a Nothing
        ''' assigned through a property makes both throw NullReferenceException.
        ''' </summary>
        Private myCommunityList As New CCommunityList
        Private myUserList As New CUserList
        Private mySnmpTrap As New CSnmpTrap

        Public Property Enable As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, and the setter writes
                ' CStr(Value), which is always "True" or "False". For example, a field loaded from
                ' XML as "true" reads True here, yet Equals against an object holding "True"
                ' returns False, because the string comparison is case-sensitive.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        Public Property EnableSnmpV1V2 As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        Public Property EnableSnmpV3 As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        Public Property WriteCommunityPermission As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        Public Property EnableDiscoveryUser As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property

        Public Property ReadUserSecurityLevel As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property

        Public Property WriteUserSecurityLevel As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property

        Public Property Snmpv3AuthType As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property

        Public Property Snmpv3Encryption As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property

        Public Property UdpPortNo As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property

        Public Property ContextName As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

        Public Property CommunityList As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        Public Property UserList As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        Public Property SnmpTrap As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are assigned directly, since they are immutable. The community list, user list
        ''' and trap objects are each replaced by their own Copy, so the two instances do not share
        ''' them.
        ''' </summary>
        Public Overloads Function Copy() As CSnmp
            Dim obj As New CSnmp

            obj.Enable = Me.Enable
            obj.EnableSnmpV1V2 = Me.EnableSnmpV1V2
            obj.EnableSnmpV3 = Me.EnableSnmpV3
            obj.WriteCommunityPermission = Me.WriteCommunityPermission
            obj.EnableDiscoveryUser = Me.EnableDiscoveryUser
            obj.ReadUserSecurityLevel = Me.ReadUserSecurityLevel
            obj.WriteUserSecurityLevel = Me.WriteUserSecurityLevel
            obj.Snmpv3AuthType = Me.Snmpv3AuthType
            obj.Snmpv3Encryption = Me.Snmpv3Encryption
            obj.UdpPortNo = Me.UdpPortNo
            obj.ContextName = Me.ContextName
            obj.CommunityList = Me.CommunityList.Copy
            obj.UserList = Me.UserList.Copy
            obj.SnmpTrap = Me.SnmpTrap.Copy

            Return obj
        End Function

        ''' <summary>
        ''' String fields are compared ordinally, and the nested list and trap comparisons delegate
        ''' to those types' Equals. There is no Nothing check on objInfo, so Nothing raises
        ''' NullReferenceException at the first comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            Dim objTarget As CSnmp = objInfo

            If Me.Enable.Equals(objTarget.Enable) = False Then Return False
            If Me.EnableSnmpV1V2.Equals(objTarget.EnableSnmpV1V2) = False Then Return False
            If Me.EnableSnmpV3.Equals(objTarget.EnableSnmpV3) = False Then Return False
            If Me.WriteCommunityPermission.Equals(objTarget.WriteCommunityPermission) = False Then Return False
            If Me.EnableDiscoveryUser.Equals(objTarget.EnableDiscoveryUser) = False Then Return False
            If Me.ReadUserSecurityLevel.Equals(objTarget.ReadUserSecurityLevel) = False Then Return False
            If Me.WriteUserSecurityLevel.Equals(objTarget.WriteUserSecurityLevel) = False Then Return False
            If Me.Snmpv3AuthType.Equals(objTarget.Snmpv3AuthType) = False Then Return False
            If Me.Snmpv3Encryption.Equals(objTarget.Snmpv3Encryption) = False Then Return False
            If Me.UdpPortNo.Equals(objTarget.UdpPortNo) = False Then Return False
            If Me.ContextName.Equals(objTarget.ContextName) = False Then Return False
            If Me.CommunityList.Equals(objTarget.CommunityList) = False Then Return False
            If Me.UserList.Equals(objTarget.UserList) = False Then Return False
            If Me.SnmpTrap.Equals(objTarget.SnmpTrap) = False Then Return False

            objTarget = Nothing
            Return True
        End Function

    End Class

End Namespace
