' Holds the SNMP settings group: text flags and security levels, a UDP port and context name, and
' three nested objects for communities, users and traps. The constructor creates all three nested
' objects, and Copy and Equals depend on this because both call methods on them directly. Copy
' copies the strings and gets the nested objects through their own Copy methods. Equals walks the
' same fields in the same order and stops at the first mismatch. The Is* properties at the end are
' Boolean views over the same text fields, kept out of the XML so that only the text form is
' serialized.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CSnmp
#Region "Member"
    ''' <summary>
    ''' The flag fields hold the text form of a Boolean so the Is* properties below can convert them
    ''' with CBool. Write permission is the only flag that starts as "True".
    ''' </summary>
    Private myEnable As String = "False"
    Private myEnableSnmpV1V2 As String = "False"
    Private myEnableSnmpV3 As String = "False"
    Private myEnableSnmpV1 As String = "False"
    Private myWriteCommunityPermission As String = "True"
    Private myEnableDiscoveryUser As String = "False"
    ''' <summary>
    ''' Both security levels start at "None", the same text as the _None constants below.
    ''' </summary>
    Private myReadUserSecurityLevel As String = "None"
    Private myWriteUserSecurityLevel As String = "None"
    Private myUdpPortNo As String = ""
    Private myContextName As String = ""
    Private myCommunityList As CCommunityList
    Private myUserList As CUserList
    Private mySnmpTrap As CSnmpTrap

    ''' <summary>
    ''' Upper counts for the community and user lists. Nothing in this class or in CUserList.Add
    ''' checks them, so code that fills the lists has to apply these limits itself.
    ''' </summary>
    Public Const CommunityList_Max As Integer = 2
    Public Const UserList_Max As Integer = 3

    ''' <summary>
    ''' The Read and Write constant sets hold identical text, so a level stored from either set
    ''' compares equal against either set.
    ''' </summary>
    Public Const ReadUserSecurityLevel_None As String = "None"
    Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
    Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

    Public Const WriteUserSecurityLevel_None As String = "None"
    Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
    Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
#End Region
#Region "Property"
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
    ''' The setter accepts any value, including Nothing. Copy and Equals call members on this object
    ''' without a check, so it has to stay non-Nothing, as it is after construction.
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

    ''' <summary>
    ''' The XmlSerializer uses this parameterless constructor, so deserialized instances also start
    ''' with all three nested objects.
    ''' </summary>
    Public Sub New()
        myCommunityList = New CCommunityList
        myUserList = New CUserList
        mySnmpTrap = New CSnmpTrap
    End Sub

    Public Function Copy() As CSnmp
        Dim Obj As New CSnmp

        'プロパティコピー
        With Obj
            .Enable = Enable
            .EnableSnmpV1V2 = EnableSnmpV1V2
            .EnableSnmpV3 = EnableSnmpV3
            .EnableSnmpV1 = EnableSnmpV1
            .WriteCommunityPermission = WriteCommunityPermission
            .EnableDiscoveryUser = EnableDiscoveryUser
            .ReadUserSecurityLevel = ReadUserSecurityLevel
            .WriteUserSecurityLevel = WriteUserSecurityLevel
            .UdpPortNo = UdpPortNo
            .ContextName = ContextName
            ' The nested objects go through their own Copy methods instead of reference
            ' assignment, so the result is not tied to the source's list and trap objects.
            .CommunityList = CommunityList.Copy
            .UserList = UserList.Copy
            .SnmpTrap = SnmpTrap.Copy
        End With

        Return Obj
    End Function
    ''' <summary>
    ''' The strings compare with String.Equals, which is ordinal and case-sensitive. For example,
    ''' "True" and "true" differ here even though IsEnable reads both as True. The nested objects
    ''' compare through their own Equals methods. objInfo must not be Nothing, since the With block
    ''' dereferences it on the first check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
        With objInfo
            If Enable.Equals(.Enable) = False Then Return False
            If EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then Return False
            If EnableSnmpV3.Equals(.EnableSnmpV3) = False Then Return False
            If EnableSnmpV1.Equals(.EnableSnmpV1) = False Then Return False
            If WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then Return False
            If EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then Return False
            If ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then Return False
            If WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then Return False
            If UdpPortNo.Equals(.UdpPortNo) = False Then Return False
            If ContextName.Equals(.ContextName) = False Then Return False
            ' Not (...) gives the same result as the "= False" form used on the neighbouring
            ' lines.
            If Not (CommunityList.Equals(.CommunityList)) Then Return False
            If UserList.Equals(.UserList) = False Then Return False
            If SnmpTrap.Equals(.SnmpTrap) = False Then Return False

            Return True
        End With
    End Function

    ''' <summary>
    ''' CBool throws InvalidCastException for text it cannot convert, such as the empty string. The
    ''' setter writes CStr(Value), which is "True" or "False", so a value set through this view
    ''' always converts back.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnableSnmpV1V2() As Boolean
        Get
            Return CBool(myEnableSnmpV1V2)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV1V2 = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnableSnmpV3() As Boolean
        Get
            Return CBool(myEnableSnmpV3)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV3 = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsEnableSnmpV1() As Boolean
        Get
            Return CBool(myEnableSnmpV1)
        End Get
        Set(ByVal Value As Boolean)
            myEnableSnmpV1 = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Follows the same pattern as IsEnable. It reads True on a fresh instance because its field
    ''' starts as "True".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
     Public Property IsWriteCommunityPermission() As Boolean
        Get
            Return CBool(myWriteCommunityPermission)
        End Get
        Set(ByVal Value As Boolean)
            myWriteCommunityPermission = CStr(Value)
        End Set
    End Property
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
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
