' Holds the network administration settings (SNMP, SSDP, SSL, TCP/IP general, TCP socket, SNMP
' user list, WebDAV) as objects for XML serialization, with most scalar values kept as text. Each
' settings class follows one pattern: private fields with defaults, public properties that the
' XmlSerializer reads and writes, a Copy that builds a new instance and calls Copy on every child
' object, and an Equals overload that compares field by field and stops at the first difference.
' Boolean views named Is... are marked XmlIgnore and read and write the same backing strings, so
' the serialized text is the only stored state. These views convert differently per class: some
' use Visual Basic's implicit String/Boolean conversion ("True"/"False"), and others map to
' "On"/"Off". CUserList is a typed CollectionBase of CSnmpUser that CSnmp holds, with added
' lookups by access type.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

  ''' <summary>
  ''' [Network Setting]->[Snmp]
  ''' </summary>
  <XmlType(TypeName:="Snmp")> _
  Public Class CSnmp
    ''' <summary>CommunityList.Max</summary>
    Public Const CommunityList_Max As Integer = 2
    ''' <summary>UserList.Max</summary>
    Public Const UserList_Max As Integer = 3

    ''' <summary>ReadUserSecurityLevel.None</summary>
    Public Const ReadUserSecurityLevel_None As String = "None"
    ''' <summary>ReadUserSecurityLevel.AuthPassword</summary>
    Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary>ReadUserSecurityLevel.AuthPrivPassword</summary>
    Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

    ''' <summary>WriteUserSecurityLevel.None</summary>
    Public Const WriteUserSecurityLevel_None As String = "None"
    ''' <summary>WriteUserSecurityLevel.AuthPassword</summary>
    Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
    ''' <summary>WriteUserSecurityLevel.AuthPrivPassword</summary>
    Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

    ''' <summary>Snmpv3AuthType.MD5</summary>
    Public Const Snmpv3AuthType_MD5 As String = "Md5"
    ''' <summary>Snmpv3AuthType.SHA_1</summary>
    Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

    ''' <summary>Snmpv3Encryption.DES</summary>
    Public Const Snmpv3Encryption_DES As String = "Des"
    ''' <summary>Snmpv3Encryption.AES-128bit</summary>
    Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

    ''' <summary>
    ''' Stored as text so the XML carries "True" or "False". IsEnable reads this same field through
    ''' implicit conversion, so text such as "On" here would make IsEnable raise
    ''' InvalidCastException.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>Snmp FuncEnable(Use Snmp)</summary>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>
    ''' Default "False". IsEnableSnmpV1V2 shares this field and writes "True" or "False" into it.
    ''' </summary>
    Private myEnableSnmpV1V2 As String = "False"
    ''' <summary>Snmp Protocol's V1 and V2 FuncEnable</summary>
    Public Property EnableSnmpV1V2() As String
      Get
        Return Me.myEnableSnmpV1V2
      End Get
      Set(ByVal value As String)
        Me.myEnableSnmpV1V2 = value
      End Set
    End Property

    Private myEnableSnmpV3 As String = "False"
    ''' <summary>Snmp Protocol's V3 FuncEnable</summary>
    Public Property EnableSnmpV3() As String
      Get
        Return Me.myEnableSnmpV3
      End Get
      Set(ByVal value As String)
        Me.myEnableSnmpV3 = value
      End Set
    End Property

    Private myEnableSnmpV1 As String = "False"
    ''' <summary>Snmp Protocol's V1 FuncEnable</summary>
    Public Property EnableSnmpV1() As String
      Get
        Return Me.myEnableSnmpV1
      End Get
      Set(ByVal value As String)
        Me.myEnableSnmpV1 = value
      End Set
    End Property

    ''' <summary>
    ''' Unlike the other switches in this class, this one starts as "True", so
    ''' IsWriteCommunityPermission on a new CSnmp reads True.
    ''' </summary>
    Private myWriteCommunityPermission As String = "True"
    ''' <summary>WriteCommunityPermission</summary>
    Public Property WriteCommunityPermission() As String
      Get
        Return Me.myWriteCommunityPermission
      End Get
      Set(ByVal value As String)
        Me.myWriteCommunityPermission = value
      End Set
    End Property

    Private myEnableDiscoveryUser As String = "False"
    ''' <summary>EnableDiscoveryUser</summary>
    Public Property EnableDiscoveryUser() As String
      Get
        Return Me.myEnableDiscoveryUser
      End Get
      Set(ByVal value As String)
        Me.myEnableDiscoveryUser = value
      End Set
    End Property

    ''' <summary>
    ''' Defaults to the None constant. The setter accepts any text, so the three
    ''' ReadUserSecurityLevel_ constants are not enforced here; the same holds for the write level
    ''' below.
    ''' </summary>
    Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
    ''' <summary>ReadUserSecurityLevel</summary>
    Public Property ReadUserSecurityLevel() As String
      Get
        Return Me.myReadUserSecurityLevel
      End Get
      Set(ByVal value As String)
        Me.myReadUserSecurityLevel = value
      End Set
    End Property

    Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None
    ''' <summary>WriteUserSecurityLevel</summary>
    Public Property WriteUserSecurityLevel() As String
      Get
        Return Me.myWriteUserSecurityLevel
      End Get
      Set(ByVal value As String)
        Me.myWriteUserSecurityLevel = value
      End Set
    End Property

    ''' <summary>
    ''' Empty by default, which matches neither Snmpv3AuthType_MD5 nor Snmpv3AuthType_SHA1. Code
    ''' comparing against those constants finds no match until a value is set; Snmpv3Encryption
    ''' behaves the same with its two constants.
    ''' </summary>
    Private mySnmpv3AuthType As String = ""
    ''' <summary>Snmpv3AuthType</summary>
    Public Property Snmpv3AuthType() As String
      Get
        Return Me.mySnmpv3AuthType
      End Get
      Set(ByVal value As String)
        Me.mySnmpv3AuthType = value
      End Set
    End Property

    Private mySnmpv3Encryption As String = ""
    ''' <summary>Snmpv3Encryption</summary>
    Public Property Snmpv3Encryption() As String
      Get
        Return Me.mySnmpv3Encryption
      End Get
      Set(ByVal value As String)
        Me.mySnmpv3Encryption = value
      End Set
    End Property

    ''' <summary>
    ''' Port number kept as text, with no numeric or range check; empty by default.
    ''' </summary>
    Private myUdpPortNo As String = ""
    ''' <summary>UdpPortNo</summary>
    Public Property UdpPortNo() As String
      Get
        Return Me.myUdpPortNo
      End Get
      Set(ByVal value As String)
        Me.myUdpPortNo = value
      End Set
    End Property

    Private myContextName As String = ""
    ''' <summary>ContextName</summary>
    Public Property ContextName() As String
      Get
        Return Me.myContextName
      End Get
      Set(ByVal value As String)
        Me.myContextName = value
      End Set
    End Property

    ''' <summary>
    ''' The three child objects are created up front because Copy and Equals call into them without
    ''' a Nothing check, so they must stay non-Nothing.
    ''' </summary>
    Private myCommunityList As CCommunityList = New CCommunityList()
    ''' <summary>CommunityList</summary>
    Public Property CommunityList() As CCommunityList
      Get
        Return Me.myCommunityList
      End Get
      Set(ByVal value As CCommunityList)
        Me.myCommunityList = value
      End Set
    End Property

    Private myUserList As CUserList = New CUserList()
    ''' <summary>UserList</summary>
    Public Property UserList() As CUserList
      Get
        Return Me.myUserList
      End Get
      Set(ByVal value As CUserList)
        Me.myUserList = value
      End Set
    End Property

    Private mySnmpTrap As CSnmpTrap = New CSnmpTrap()
    ''' <summary>SnmpTrap</summary>
    Public Property SnmpTrap() As CSnmpTrap
      Get
        Return Me.mySnmpTrap
      End Get
      Set(ByVal value As CSnmpTrap)
        Me.mySnmpTrap = value
      End Set
    End Property

    ''' <summary>
    ''' Builds a new CSnmp. Strings are immutable, so assigning them is enough, while each of the
    ''' three child objects is replaced by its own Copy instead of being shared with this instance.
    ''' </summary>
    Public Function Copy() As CSnmp

      Dim objNew As New CSnmp

      With objNew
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

        ' Calling Copy rather than assigning the reference keeps the two CSnmp objects from
        ' holding the same CCommunityList instance.
        .CommunityList = Me.CommunityList.Copy()
        .UserList = Me.UserList.Copy()
        .SnmpTrap = Me.SnmpTrap.Copy()
      End With

      Return objNew
    End Function

    ''' <summary>
    ''' Compares each string with case-sensitive String.Equals and returns False at the first
    ''' mismatch; child objects go through their own Equals. The argument and this instance's string
    ''' fields must be non-Nothing, since members are read from and called on them. Example: Enable
    ''' "False" against "false" gives False here, although IsEnable reads both as False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean

      Dim objOrg As CSnmp = objInfo

      With Me
        If Not .Enable.Equals(objOrg.Enable) Then Return False
        If Not .EnableSnmpV1V2.Equals(objOrg.EnableSnmpV1V2) Then Return False
        If Not .EnableSnmpV3.Equals(objOrg.EnableSnmpV3) Then Return False
        If Not .EnableSnmpV1.Equals(objOrg.EnableSnmpV1) Then Return False
        If Not .WriteCommunityPermission.Equals(objOrg.WriteCommunityPermission) Then Return False
        If Not .EnableDiscoveryUser.Equals(objOrg.EnableDiscoveryUser) Then Return False
        If Not .ReadUserSecurityLevel.Equals(objOrg.ReadUserSecurityLevel) Then Return False
        If Not .WriteUserSecurityLevel.Equals(objOrg.WriteUserSecurityLevel) Then Return False
        If Not .Snmpv3AuthType.Equals(objOrg.Snmpv3AuthType) Then Return False
        If Not .Snmpv3Encryption.Equals(objOrg.Snmpv3Encryption) Then Return False

        If Not .UdpPortNo.Equals(objOrg.UdpPortNo) Then Return False
        If Not .ContextName.Equals(objOrg.ContextName) Then Return False

        ' Relies on the child type's Equals; for UserList that is CUserList.Equals, which compares
        ' users position by position.
        If Not .CommunityList.Equals(objOrg.CommunityList) Then Return False
        If Not .UserList.Equals(objOrg.UserList) Then Return False
        If Not .SnmpTrap.Equals(objOrg.SnmpTrap) Then Return False
      End With

      objOrg = Nothing
      Return True
    End Function

    ''' <summary>Snmp FuncEnable(Use Snmp)</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Implicit String-to-Boolean conversion: "True" gives True, "False" gives False
        ' (case-insensitively), numeric text gives True unless it is zero, and other text raises
        ' InvalidCastException.
        Return Me.myEnable
      End Get
      Set(ByVal value As Boolean)
        ' Boolean-to-String conversion stores "True" or "False", keeping the serialized Enable
        ' text in the form the getter can read back.
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>Snmp Protocol's V1 and V2 FuncEnable</summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV1V2() As Boolean
      Get
        Return Me.myEnableSnmpV1V2
      End Get
      Set(ByVal value As Boolean)
        Me.myEnableSnmpV1V2 = value
      End Set
    End Property

    ''' <summary>Snmp Protocol's V3 FuncEnable</summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV3() As Boolean
      Get
        Return Me.myEnableSnmpV3
      End Get
      Set(ByVal value As Boolean)
        Me.myEnableSnmpV3 = value
      End Set
    End Property

    ''' <summary>Snmp Protocol's V1 FuncEnable</summary>
    <XmlIgnore()> _
    Public Property IsEnableSnmpV1() As Boolean
      Get
        Return Me.myEnableSnmpV1
      End Get
      Set(ByVal value As Boolean)
        Me.myEnableSnmpV1 = value
      End Set
    End Property

    ''' <summary>WriteCommunityPermission</summary>
    <XmlIgnore()> _
    Public Property IsWriteCommunityPermission() As Boolean
      Get
        ' Same conversion as IsEnable. On a new object this reads True because the field defaults
        ' to "True".
        Return Me.myWriteCommunityPermission
      End Get
      Set(ByVal value As Boolean)
        Me.myWriteCommunityPermission = value
      End Set
    End Property

    ''' <summary>EnableDiscoveryUser</summary>
    <XmlIgnore()> _
    Public Property IsEnableDiscoveryUser() As Boolean
      Get
        Return Me.myEnableDiscoveryUser
      End Get
      Set(ByVal value As Boolean)
        Me.myEnableDiscoveryUser = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' [Network Setting]->[Ssdp Setting]
  ''' </summary>
  <XmlType(TypeName:="SsdpSetting")> _
  Public Class CSsdpSetting

    ''' <summary>
    ''' Texts written by IsEnableSsdp. The SSDP switch is stored as "On"/"Off", not the
    ''' "True"/"False" form that CSnmp uses.
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    Private Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Empty by default, which IsEnableSsdp reads as off, so a new object reports SSDP as disabled
    ''' without holding "Off".
    ''' </summary>
    Private myEnableSsdp As String = ""
    ''' <summary>Ssdp FuncEnable(Use Ssdp)</summary>
    Public Property EnableSsdp() As String
      Get
        Return Me.myEnableSsdp
      End Get
      Set(ByVal value As String)
        Me.myEnableSsdp = value
      End Set
    End Property

    ''' <summary>
    ''' Multicast TTL kept as text, default "1"; no range check is made here.
    ''' </summary>
    Private myMulticastTtlValue As String = "1"
    Public Property MulticastTtlValue() As String
      Get
        Return Me.myMulticastTtlValue
      End Get
      Set(ByVal value As String)
        Me.myMulticastTtlValue = value
      End Set
    End Property


    ''' <summary>
    ''' Both members are strings, so a member-wise copy gives a fully separate object.
    ''' </summary>
    Public Function Copy() As CSsdpSetting

      Dim objNew As New CSsdpSetting

      With objNew
        .EnableSsdp = Me.EnableSsdp
        .MulticastTtlValue = Me.MulticastTtlValue
      End With

      Return objNew
    End Function

    ''' <summary>
    ''' Compares the stored text case-sensitively, so "" and "Off" are unequal even though
    ''' IsEnableSsdp reads both as False. The argument and EnableSsdp must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSsdpSetting) As Boolean

      Dim objOrg As CSsdpSetting = objInfo

      With Me
        If Not .EnableSsdp.Equals(objOrg.EnableSsdp) Then Return False
        If Not .MulticastTtlValue.Equals(objOrg.MulticastTtlValue) Then Return False
      End With

      objOrg = Nothing
      Return True
    End Function

    ''' <summary>Ssdp FuncEnable(Use Ssdp)</summary>
    <XmlIgnore()> _
    Public Property IsEnableSsdp() As Boolean
      Get
        ' Only the exact, case-sensitive text "On" reads as True; Nothing, empty, "Off", "on" and
        ' "True" all read as False. The Nothing and empty test comes first so that Equals is never
        ' called on Nothing.
        If (Me.myEnableSsdp Is Nothing) OrElse (Me.myEnableSsdp.Length = 0) Then
          Return False
        ElseIf Me.myEnableSsdp.Equals(COMMON_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal value As Boolean)
        ' Always writes one of the two constants, so after any set EnableSsdp is "On" or "Off" and
        ' never empty.
        If value = True Then
          Me.myEnableSsdp = COMMON_ON
        Else
          Me.myEnableSsdp = COMMON_OFF
        End If
      End Set
    End Property
  End Class

  ''' <summary>
  ''' [Network Setting]->[Ssl]
  ''' </summary>
  <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.Network")> _
  Public Class CSsl
    ''' <summary>
    ''' Enable uses the "True"/"False" text default like CSnmp, but this class offers no Boolean
    ''' view of it.
    ''' </summary>
    Private myEnable As String = "False"

    Private myOrganization As String = ""
    Private myPost As String = ""
    Private myLocality As String = ""
    Private myState As String = ""
    Private myCountry As String = ""

    ''' <summary>
    ''' Validity is copied through its own Copy and compared through its own Equals, so it must stay
    ''' non-Nothing for both methods.
    ''' </summary>
    Private myValidity As CValidity = New CValidity()
    Private myEncryptionStrength As String = ""
    Private myRequestString As String = ""

    ''' <summary>Ssl FuncEnable(Use Ssl)</summary>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    Public Property Organization() As String
      Get
        Return Me.myOrganization
      End Get
      Set(ByVal value As String)
        Me.myOrganization = value
      End Set
    End Property

    Public Property Post() As String
      Get
        Return Me.myPost
      End Get
      Set(ByVal value As String)
        Me.myPost = value
      End Set
    End Property

    Public Property Locality() As String
      Get
        Return Me.myLocality
      End Get
      Set(ByVal value As String)
        Me.myLocality = value
      End Set
    End Property

    Public Property State() As String
      Get
        Return Me.myState
      End Get
      Set(ByVal value As String)
        Me.myState = value
      End Set
    End Property

    Public Property Country() As String
      Get
        Return Me.myCountry
      End Get
      Set(ByVal value As String)
        Me.myCountry = value
      End Set
    End Property

    Public Property Validity() As CValidity
      Get
        Return Me.myValidity
      End Get
      Set(ByVal value As CValidity)
        Me.myValidity = value
      End Set
    End Property

    Public Property EncryptionStrength() As String
      Get
        Return Me.myEncryptionStrength
      End Get
      Set(ByVal value As String)
        Me.myEncryptionStrength = value
      End Set
    End Property

    Public Property RequestString() As String
      Get
        Return Me.myRequestString
      End Get
      Set(ByVal value As String)
        Me.myRequestString = value
      End Set
    End Property


    ''' <summary>
    ''' Strings are assigned directly; only Validity gets a new instance through Copy.
    ''' </summary>
    Public Function Copy() As CSsl

      Dim objNew As New CSsl

      With objNew
        .Enable = Me.Enable
        .Organization = Me.Organization
        .Post = Me.Post
        .Locality = Me.Locality
        .State = Me.State
        .Country = Me.Country

        .Validity = Me.Validity.Copy()

        .EncryptionStrength = Me.EncryptionStrength
        .RequestString = Me.RequestString
      End With

      Return objNew
    End Function

    ''' <summary>
    ''' Field-by-field, case-sensitive comparison that stops at the first difference. The argument
    ''' and every string field on this side must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSsl) As Boolean

      Dim objOrg As CSsl = objInfo

      With Me
        If Not .Enable.Equals(objOrg.Enable) Then Return False
        If Not .Organization.Equals(objOrg.Organization) Then Return False
        If Not .Post.Equals(objOrg.Post) Then Return False
        If Not .Locality.Equals(objOrg.Locality) Then Return False
        If Not .State.Equals(objOrg.State) Then Return False
        If Not .Country.Equals(objOrg.Country) Then Return False
        If Not .Validity.Equals(objOrg.Validity) Then Return False
        If Not .EncryptionStrength.Equals(objOrg.EncryptionStrength) Then Return False
        If Not .RequestString.Equals(objOrg.RequestString) Then Return False
      End With

      objOrg = Nothing
      Return True
    End Function

  End Class

  ''' <summary>
  ''' [Network Setting]->[Tcpip General]
  ''' </summary>
  <XmlType(TypeName:="TcpipGeneral")> _
  Public Class CTcpipGeneral
    ''' <summary>
    ''' Texts written by IsIpv6Enable. Ipv6Enable uses "On"/"Off", while Enable in this same class
    ''' keeps the "True"/"False" form.
    ''' </summary>
    Private Const Ipv6Enable_On As String = "On"
    Private Const Ipv6Enable_Off As String = "Off"

    Private myEnable As String = "False"
    ''' <summary>
    ''' The four child objects are created up front because Copy and Equals call into each of them
    ''' without a Nothing check.
    ''' </summary>
    Private myAddress As CTCPAddress = New CTCPAddress()
    Private myDns As CDns = New CDns()
    ''' <summary>
    ''' IPv6 starts enabled, so IsIpv6Enable on a new object reads True.
    ''' </summary>
    Private myIpv6Enable As String = Ipv6Enable_On
    Private myIpv6Address As CIpv6Address = New CIpv6Address()
    Private myIpsec As CIpsec = New CIpsec()

    ''' <summary>TcpipGeneral General</summary>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>TcpipGeneral Address</summary>
    Public Property Address() As CTCPAddress
      Get
        Return Me.myAddress
      End Get
      Set(ByVal value As CTCPAddress)
        Me.myAddress = value
      End Set
    End Property

    ''' <summary>TcpipGeneral Dns</summary>
    Public Property Dns() As CDns
      Get
        Return Me.myDns
      End Get
      Set(ByVal value As CDns)
        Me.myDns = value
      End Set
    End Property

    ''' <summary>TcpipGeneral Ipv6Enable</summary>
    Public Property Ipv6Enable() As String
      Get
        Return Me.myIpv6Enable
      End Get
      Set(ByVal value As String)
        Me.myIpv6Enable = value
      End Set
    End Property

    ''' <summary>TcpipGeneral Ipv6Address</summary>
    Public Property Ipv6Address() As CIpv6Address
      Get
        Return Me.myIpv6Address
      End Get
      Set(ByVal value As CIpv6Address)
        Me.myIpv6Address = value
      End Set
    End Property

    ''' <summary>TcpipGeneral Ipsec</summary>
    Public Property Ipsec() As CIpsec
      Get
        Return Me.myIpsec
      End Get
      Set(ByVal value As CIpsec)
        Me.myIpsec = value
      End Set
    End Property

    ''' <summary>
    ''' Copy is called without parentheses, which Visual Basic allows for a method with no
    ''' parameters. Each child object gets its own Copy rather than a shared reference.
    ''' </summary>
    Public Function Copy() As CTcpipGeneral

      Dim objNew As New CTcpipGeneral

      With objNew
        .Enable = Me.Enable
        .Address = Me.Address.Copy
        .Dns = Me.Dns.Copy
        .Ipv6Enable = Me.Ipv6Enable
        .Ipv6Address = Me.Ipv6Address.Copy
        .Ipsec = Me.Ipsec.Copy
      End With

      Return objNew
    End Function

    ''' <summary>
    ''' Compares Enable and Ipv6Enable as case-sensitive text and the four child objects through
    ''' their own Equals, returning False at the first difference.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean

      Dim objOrg As CTcpipGeneral = objInfo

      With Me
        If Not .Enable.Equals(objOrg.Enable) Then Return False
        If Not .Address.Equals(objOrg.Address) Then Return False
        If Not .Dns.Equals(objOrg.Dns) Then Return False
        If Not .Ipv6Enable.Equals(objOrg.Ipv6Enable) Then Return False
        If Not .Ipv6Address.Equals(objOrg.Ipv6Address) Then Return False
        If Not .Ipsec.Equals(objOrg.Ipsec) Then Return False

      End With

      objOrg = Nothing
      Return True
    End Function

    ''' <summary>TcpipGeneral Ipv6Enable</summary>
    <XmlIgnore()> _
    Public Property IsIpv6Enable() As Boolean
      Get
        ' Uses the Visual Basic = operator, so only text equal to "On" reads as True; "Off", empty
        ' or any other text reads as False.
        If Me.myIpv6Enable = Ipv6Enable_On Then
          Return True
        Else
          Return False
        End If

      End Get
      Set(ByVal value As Boolean)
        ' Always normalises the field to "On" or "Off".
        If value = True Then
          Me.myIpv6Enable = Ipv6Enable_On
        Else
          Me.myIpv6Enable = Ipv6Enable_Off
        End If
      End Set
    End Property

  End Class

  ''' <summary>
  ''' [Network Setting]->[Tcp Socket]
  ''' </summary>
  <XmlType(TypeName:="TcpSocket")> _
  Public Class CTcpSocket

    Private myEnable As String = "False"
    ''' <summary>Enable</summary>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>
    ''' Port numbers in this class are text with no numeric or range check; each is empty by
    ''' default.
    ''' </summary>
    Private myPortNo As String = ""
    ''' <summary>Tcp Port No</summary>
    Public Property PortNo() As String
      Get
        Return Me.myPortNo
      End Get
      Set(ByVal value As String)
        Me.myPortNo = value
      End Set
    End Property

    ''' <summary>
    ''' The Boolean False is converted on assignment, so the field starts as the text "False", the
    ''' same form that Enable uses.
    ''' </summary>
    Private myUserSslTsl As String = False
    ''' <summary>Use SSL/TSL</summary>
    Public Property UserSslTsl() As String
      Get
        Return Me.myUserSslTsl
      End Get
      Set(ByVal value As String)
        Me.myUserSslTsl = value
      End Set
    End Property

    Private mySslPortNo As String = ""
    ''' <summary>SSL Port No</summary>
    Public Property SslPortNo() As String
      Get
        Return Me.mySslPortNo
      End Get
      Set(ByVal value As String)
        Me.mySslPortNo = value
      End Set
    End Property

    ''' <summary>
    ''' Also starts as the text "False" through the same implicit conversion.
    ''' </summary>
    Private myAsciiMode As String = False
    ''' <summary>ASCII mode</summary>
    Public Property AsciiMode() As String
      Get
        Return Me.myAsciiMode
      End Get
      Set(ByVal value As String)
        Me.myAsciiMode = value
      End Set
    End Property

    Private myAsciiModePortNo As String = ""
    ''' <summary>ASCII Port No</summary>
    Public Property AsciiModePortNo() As String
      Get
        Return Me.myAsciiModePortNo
      End Get
      Set(ByVal value As String)
        Me.myAsciiModePortNo = value
      End Set
    End Property

    ''' <summary>
    ''' All members are strings, so assigning each one gives a separate object.
    ''' </summary>
    Public Function Copy() As CTcpSocket
      Dim objNew As New CTcpSocket()

      With objNew
        .Enable = Me.Enable
        .PortNo = Me.PortNo
        .UserSslTsl = Me.UserSslTsl
        .SslPortNo = Me.SslPortNo
        .AsciiMode = Me.AsciiMode
        .AsciiModePortNo = Me.AsciiModePortNo
      End With

      Return objNew
    End Function


    ''' <summary>
    ''' Case-sensitive comparison that stops at the first difference. The argument must not be
    ''' Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTcpSocket) As Boolean

      Dim objOrg As CTcpSocket = objInfo

      With Me
        If Not .Enable.Equals(objOrg.Enable) Then Return False
        If Not .PortNo.Equals(objOrg.PortNo) Then Return False
        If Not .UserSslTsl.Equals(objOrg.UserSslTsl) Then Return False
        If Not .SslPortNo.Equals(objOrg.SslPortNo) Then Return False
        If Not .AsciiMode.Equals(objOrg.AsciiMode) Then Return False
        If Not .AsciiModePortNo.Equals(objOrg.AsciiModePortNo) Then Return False
      End With

      objOrg = Nothing
      Return True
    End Function

    ''' <summary>FuncEnable</summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Implicit conversion: "True" and "False" map to True and False, numeric text is True
        ' unless it is zero, and other text raises InvalidCastException. The setter stores "True"
        ' or "False".
        Return Me.myEnable
      End Get
      Set(ByVal value As Boolean)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>Use SSL/TSL</summary>
    <XmlIgnore()> _
    Public Property IsUserSslTsl() As Boolean
      Get
        ' Same conversion as IsEnable, applied to the UserSslTsl text; IsAsciiMode works the same
        ' way on AsciiMode.
        Return Me.myUserSslTsl
      End Get
      Set(ByVal value As Boolean)
        Me.myUserSslTsl = value
      End Set
    End Property

    ''' <summary>ASCII mode</summary>
    <XmlIgnore()> _
    Public Property IsAsciiMode() As Boolean
      Get
        Return Me.myAsciiMode
      End Get
      Set(ByVal value As Boolean)
        Me.myAsciiMode = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' [Network Setting]->[UserList], SnmpUser's collection
  ''' </summary>
  <XmlType(TypeName:="UserList")> _
  Public Class CUserList
    Inherits System.Collections.CollectionBase

    '----------------------------------------------------------------------------
    '   Property of Collection
    '----------------------------------------------------------------------------
#Region "   Property of Collection"

    ''' <summary>Set/Get CSnmpUser with specific index</summary>
    ''' <param name="index">index</param>
    ''' <value>value</value>
    ''' <returns>CSnmpUser with index in list</returns>
    Default Public Property Item(ByVal index As Integer) As CSnmpUser
      Get
        ' List is CollectionBase's IList view. An index outside 0 to Count - 1 raises
        ' ArgumentOutOfRangeException, and the CType assumes every stored item is a CSnmpUser.
        Return CType(List.Item(index), CSnmpUser)
      End Get
      Set(ByVal value As CSnmpUser)
        List.Item(index) = value
      End Set
    End Property

#End Region

    '----------------------------------------------------------------------------
    '   Method of Collection
    '----------------------------------------------------------------------------
#Region "   Method of Collection"

    ''' <summary>Add new CSnmpUser to list</summary>
    ''' <param name="value">CSnmpUser class</param>
    ''' <returns>new index of added item</returns>
    Public Function Add(ByVal value As CSnmpUser) As Integer
      ' Returns the position of the new item, which is Count - 1 after the call. CollectionBase's
      ' default validation rejects Nothing with ArgumentNullException.
      Return List.Add(value)
    End Function


    ''' <summary>Get index of CSnmpUser in list</summary>
    ''' <param name="value">CSnmpUser class</param>
    ''' <returns>index of CSnmpUser in list</returns>
    Public Function IndexOf(ByVal value As CSnmpUser) As Integer
      ' Returns -1 when no stored item matches.
      Return List.IndexOf(value)
    End Function


    ''' <summary>Insert new CSnmpUser to List</summary>
    ''' <param name="index">index of new CSnmpUser</param>
    ''' <param name="value">CSnmpUser class</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CSnmpUser)
      ' index may equal Count to append at the end; any larger index raises
      ' ArgumentOutOfRangeException.
      List.Insert(index, value)
    End Sub


    ''' <summary>Remove CSnmpUser from list</summary>
    ''' <param name="value">CSnmpUser class</param>
    Public Sub Remove(ByVal value As CSnmpUser)
      ' Removes only the first matching item.
      List.Remove(value)
    End Sub


    ''' <summary>Check CSnmpUser is in list or not</summary>
    ''' <param name="value">CSnmpUser class</param>
    ''' <returns>True if yes, False if no</returns>
    Public Function Contains(ByVal value As CSnmpUser) As Boolean
      Return List.Contains(value)
    End Function

#End Region

    ''' <summary>
    ''' Builds a new list holding each user's Copy in the same order, instead of the same CSnmpUser
    ''' instances.
    ''' </summary>
    Public Function Copy() As CUserList
      Dim objNew As New CUserList()

      For ii As Integer = 0 To Me.Count - 1
        objNew.Add(Me(ii).Copy())
      Next
      Return objNew
    End Function


    ''' <summary>
    ''' Nothing and a different Count both give False. Otherwise users are compared position by
    ''' position, so the same users in a different order count as unequal: for example, [ReadOnly,
    ''' ReadWrite] against [ReadWrite, ReadOnly] returns False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean

      If objInfo Is Nothing Then
        Return False
      End If

      If objInfo.Count <> Me.Count Then
        Return False
      End If

      For ii As Integer = 0 To Me.Count - 1
        ' Equals is invoked on the argument's item, so every item of objInfo must be non-Nothing.
        If Not objInfo.Item(ii).Equals(Me.Item(ii)) Then
          Return False
        End If
      Next ii
      Return True
    End Function

    ''' <summary>
    ''' Linear search that returns the first user whose AccessType equals the given text, or Nothing
    ''' when none does. If two users share an access type, the later one is never returned.
    ''' </summary>
    Public Function GetItemByAccessType(ByVal _AccessType As String) As CSnmpUser
      For ii As Integer = 0 To Me.Count - 1
        If Me.Item(ii).AccessType = _AccessType Then
          Return Me.Item(ii)
        End If
      Next
      Return Nothing
    End Function

    ''' <summary>
    ''' Same search as GetItemByAccessType but returns the position, which can be used with Item or
    ''' Insert.
    ''' </summary>
    Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
      For ii As Integer = 0 To Me.Count - 1
        If Me.Item(ii).AccessType = _AccessType Then
          Return ii
        End If
      Next
      ' The result is -1 when no user matches, like IndexOf.
      Return -1
    End Function

    ''' <summary>
    ''' Checks the "ReadWrite" user first and then the "ReadOnly" user, returning True as soon as
    ''' either has an auth or privacy password enabled, and False only when neither does. It expects
    ''' the list to hold a user with each of these two access types.
    ''' </summary>
    Public Function IsSetPassword() As Boolean
      Dim objSnmpUser As CSnmpUser = Me.GetItemByAccessType("ReadWrite")
      ' Or evaluates both properties even when the first is True, unlike OrElse.
      If objSnmpUser.IsEnableAuthPassword Or _
         objSnmpUser.IsEnablePrivacyPassword Then
        Return (True)
      End If
      objSnmpUser = Me.GetItemByAccessType("ReadOnly")
      If objSnmpUser.IsEnableAuthPassword Or _
         objSnmpUser.IsEnablePrivacyPassword Then
        Return (True)
      End If
      Return (False)
    End Function


  End Class

  ''' <summary>
  ''' [Network Setting]->[WebDav Setting]
  ''' </summary>
  <XmlType(TypeName:="WebDavSetting")> _
  Public Class CWebDavSetting

    ' Value define
    Private Const FUNC_STATUS_ON As String = "On"
    ''' <summary>
    ''' Texts written by IsEnable and IsChunkSendEnable.
    ''' </summary>
    Private Const FUNC_STATUS_OFF As String = "Off"

    ''' <summary>
    ''' Public so that callers can set CertificationCharSet to one of these two texts; the setter
    ''' itself does not restrict the value.
    ''' </summary>
    Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
    Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"
    ''' <summary>
    ''' Starts as "Off", so IsEnable on a new object reads False.
    ''' </summary>
    Private myEnable As String = FUNC_STATUS_OFF
    ''' <summary>WebDav FuncEnable(Use WebDav)</summary>
    <XmlElement("Enable")> _
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    Private myProxy As CWebDavProxy = New CWebDavProxy()
    ''' <summary>WebDav Proxy</summary>
    <XmlElement("Proxy")> _
    Public Property Proxy() As CWebDavProxy
      Get
        Return Me.myProxy
      End Get
      Set(ByVal value As CWebDavProxy)
        Me.myProxy = value
      End Set
    End Property

    Private myRemoteCareProxy As CRemoteCareProxy = New CRemoteCareProxy()
    ''' <summary>RemoteCareProxy</summary>
    Public Property RemoteCareProxy() As CRemoteCareProxy
      Get
        Return Me.myRemoteCareProxy
      End Get
      Set(ByVal value As CRemoteCareProxy)
        Me.myRemoteCareProxy = value
      End Set
    End Property

    ''' <summary>
    ''' Timeout kept as text, default "5", with no numeric check here.
    ''' </summary>
    Private myTimeOut As String = "5"
    ''' <summary>WebDav TimeOut</summary>
    <XmlElement("TimeOut")> _
    Public Property TimeOut() As String
      Get
        Return Me.myTimeOut
      End Get
      Set(ByVal value As String)
        Me.myTimeOut = value
      End Set
    End Property

    ''' <summary>
    ''' Defaults to "Other" rather than "Utf8".
    ''' </summary>
    Private myCertificationCharSet As String = DEF_CERTIFICATIONCHARSET_OTHER
    ''' <summary>WebDav Certification Encode CharSet Select</summary>
    <XmlElement("CertificationCharSet")> _
    Public Property CertificationCharSet() As String
      Get
        Return Me.myCertificationCharSet
      End Get
      Set(ByVal value As String)
        Me.myCertificationCharSet = value
      End Set
    End Property

    Private myVerificationStrength As CVerificationStrength = New CVerificationStrength()
    ''' <summary>VerificationStrength</summary>
    Public Property VerificationStrength() As CVerificationStrength
      Get
        Return Me.myVerificationStrength
      End Get
      Set(ByVal value As CVerificationStrength)
        Me.myVerificationStrength = value
      End Set
    End Property

    ''' <summary>
    ''' Starts as "Off", so IsChunkSendEnable on a new object reads False.
    ''' </summary>
    Private myChunkSend As String = FUNC_STATUS_OFF
    ''' <summary>WebDav Chunk Send Function Enable(Use Chunk Send)</summary>
    <XmlElement("ChunkSend")> _
    Public Property ChunkSend() As String
      Get
        Return Me.myChunkSend
      End Get
      Set(ByVal value As String)
        Me.myChunkSend = value
      End Set
    End Property

    ''' <summary>
    ''' Strings are assigned directly; each of the three child objects gets its own Copy.
    ''' </summary>
    Public Function Copy() As CWebDavSetting

      Dim objNew As New CWebDavSetting

      With objNew
        .Enable = Me.Enable
        .Proxy = Me.Proxy.Copy()
        .RemoteCareProxy = Me.RemoteCareProxy.Copy()
        .TimeOut = Me.TimeOut
        .CertificationCharSet = Me.CertificationCharSet
        .VerificationStrength = Me.VerificationStrength.Copy()
        .ChunkSend = Me.ChunkSend
      End With

      Return objNew
    End Function

    ''' <summary>
    ''' Case-sensitive comparison of the text fields, with child objects compared through their own
    ''' Equals; stops at the first difference. The argument must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean

      Dim objOrg As CWebDavSetting = objInfo

      With Me
        If Not .Enable.Equals(objOrg.Enable) Then Return False
        If Not .Proxy.Equals(objOrg.Proxy) Then Return False
        If Not .RemoteCareProxy.Equals(objOrg.RemoteCareProxy) Then Return False
        If Not .TimeOut.Equals(objOrg.TimeOut) Then Return False
        If Not .CertificationCharSet.Equals(objOrg.CertificationCharSet) Then Return False
        If Not .VerificationStrength.Equals(objOrg.VerificationStrength) Then Return False
        If Not .ChunkSend.Equals(objOrg.ChunkSend) Then Return False
      End With

      objOrg = Nothing
      Return True
    End Function

#Region "Utility function"

    ''' <summary>
    ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable text is serialized and
    ''' the state is not written twice.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Only the exact text "Off" reads as False; anything else, including empty or "True",
        ' reads as True. Example: an Enable value of "" gives IsEnable True, the opposite of what
        ' CSsdpSetting.IsEnableSsdp returns for the same text.
        If Me.myEnable = FUNC_STATUS_OFF Then Return False
        Return True
      End Get
      Set(ByVal value As Boolean)
        ' Always normalises the field to "On" or "Off".
        If value = True Then
          Me.myEnable = FUNC_STATUS_ON
        Else
          Me.myEnable = FUNC_STATUS_OFF
        End If
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsChunkSendEnable() As Boolean
      Get
        ' Same rule as IsEnable: only "Off" reads as False, and any other ChunkSend text reads as
        ' True.
        If Me.myChunkSend = FUNC_STATUS_OFF Then Return False
        Return True
      End Get
      Set(ByVal value As Boolean)
        If value = True Then
          Me.myChunkSend = FUNC_STATUS_ON
        Else
          Me.myChunkSend = FUNC_STATUS_OFF
        End If
      End Set
    End Property
#End Region
  End Class

End Namespace
