' Holds the SNMP part of the network admin settings for XML serialization. On/off switches are
' stored as "True"/"False" text, beside the SNMPv3 security level, authentication and encryption
' choices, a UDP port and a context name, plus child objects for communities, users and traps. The
' Boolean Is* properties are marked XmlIgnore and read and write the same backing strings, so the
' XML stays textual while callers can work with Booleans. Copy fills a new instance field by field
' and takes each child through its own Copy. Equals checks the same fields in the same order and
' stops at the first difference. A new field has to be added to both methods, or a copy will no
' longer match its source.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    '===============================================================================
    ''' <summary>
    ''' SNMP情報クラス
    ''' </summary>
    '''----------------------------------------------------------------------------
    ''' <vsixej>
    ''' <history>
    ''' </history>
    ''' </vsixej>
    <System.Xml.Serialization.XmlType(TypeName:="Snmp")> _
    Public Class CSnmp

#Region "プライベート変数"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = "False"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableSnmpV1V2 As String = "False"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableSnmpV3 As String = "False"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableSnmpV1 As String = "False"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myWriteCommunityPermission As String = "True"

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnableDiscoveryUser As String = "False"

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private mySnmpv3AuthType As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private mySnmpv3Encryption As String = ""

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <remarks></remarks>
        Private myUdpPortNo As String = ""

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private myContextName As String = ""

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private myCommunityList As New CCommunityList

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private myUserList As New CUserList

        '''<summary>
        ''' 
        '''</summary>
        ''' <remarks></remarks>
        Private mySnmpTrap As New CSnmpTrap
#End Region


#Region "プロパティ"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' The value is stored without any check. IsEnable later passes it to CBool, so
                ' text CBool cannot read, such as an empty string, makes that getter throw
                ' InvalidCastException.
                myEnable = Value
            End Set
        End Property
        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                ' Like Enable, this accepts any text, and only IsEnableSnmpV1V2 cares whether the
                ' text reads as a Boolean.
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property

        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WriteCommunityPermission() As String
            Get
                Return myWriteCommunityPermission
            End Get
            Set(ByVal Value As String)
                myWriteCommunityPermission = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableDiscoveryUser() As String
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As String)
                myEnableDiscoveryUser = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadUserSecurityLevel() As String
            Get
                ' Starts as ReadUserSecurityLevel_None ("None"). The AuthPassword and
                ' AuthPrivPassword constants are the other listed choices, but the setter does not
                ' restrict the value to them.
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WriteUserSecurityLevel() As String
            Get
                ' Starts as WriteUserSecurityLevel_None. The Write* constants hold the same three
                ' strings as the Read* ones, so one value can be compared against either set.
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3AuthType() As String
            Get
                ' Starts as an empty string, which matches neither Snmpv3AuthType_MD5 ("Md5") nor
                ' Snmpv3AuthType_SHA1 ("Sha_1") until a caller sets it.
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3Encryption() As String
            Get
                ' Starts empty, which matches neither Snmpv3Encryption_DES nor
                ' Snmpv3Encryption_AES128bit. The value is not checked against them.
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UdpPortNo() As String
            Get
                ' The port is kept as text with no numeric or range check here, and it starts
                ' empty.
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContextName() As String
            Get
                Return myContextName
            End Get
            Set(ByVal Value As String)
                myContextName = Value
            End Set
        End Property

        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunityList() As CCommunityList
            Get
                ' The setter accepts any CCommunityList, including Nothing. Copy and Equals both
                ' call members on this child, so it has to be set when they run.
                Return myCommunityList
            End Get

            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property

        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserList() As CUserList
            Get
                ' Same rule as CommunityList: Copy and Equals call this child's Copy and Equals.
                ' CSnmp.UserList_Max (3) is declared in this class but is not enforced by this
                ' property.
                Return myUserList
            End Get

            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property

        ''' <summary>
        ''' 
        '''</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                ' Same rule as the other children: Copy and Equals call members on the current
                ' SnmpTrap object.
                Return mySnmpTrap
            End Get

            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
#End Region

#Region "定数"
        '''<summary>
        '''最大数2
        '''</summary>
        Public Const CommunityList_Max As Integer = 2
        '''<summary>
        '''最大数3
        '''</summary>
        Public Const UserList_Max As Integer = 3
        '''<summary>
        '''セキュリティーレベル(なし)
        '''</summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        '''<summary>
        '''セキュリティーレベル(パスワード認証)
        '''</summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        '''<summary>
        '''セキュリティーレベル(パスワード認証、プライバシーパスワード)
        '''</summary>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        '''<summary>
        '''セキュリティーレベル(なし)
        '''</summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        '''<summary>
        '''セキュリティーレベル(パスワード認証)
        '''</summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        '''<summary>
        '''セキュリティーレベル(パスワード認証、プライバシーパスワード)
        '''</summary>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

        '''<summary>
        '''認証タイプ(MD5)  項目可変
        '''</summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        '''<summary>
        '''認証タイプ(SHA-1)  項目可変
        '''</summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
       
        '''<summary>
        '''暗号化キータイプ(DES)  項目可変
        '''</summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        '''<summary>
        '''暗号化キータイプ(AES128bit)  項目可変
        '''</summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region

#Region "コンストラクタ"
        '===============================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '''----------------------------------------------------------------------------
        ''' <vsixej>
        ''' <overview></overview>
        ''' <history>
        ''' </history>
        ''' </vsixej>
        Public Sub New()

        End Sub
#End Region

#Region "メソッド"
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Copy()
        ' Input : new けし
        ' Output： 自クラス
        '-----------------------------------------------------------------------
        ' 機能  : Copyを行う
        ' <vsixej>
        ' <history>
        '  Date0：2009.9.24      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Function Copy() As CSnmp

            ' The new object starts with the field defaults, and every field is then overwritten
            ' below, so none of those defaults leak into the copy.
            Dim workDestination As CSnmp = New CSnmp
            With workDestination
                ' Strings are assigned directly; they are immutable, so the copy and the source
                ' can share them.
                .Enable = Enable
                .EnableSnmpV1V2 = EnableSnmpV1V2
                .EnableSnmpV3 = EnableSnmpV3
                .EnableSnmpV1 = EnableSnmpV1
                .WriteCommunityPermission = WriteCommunityPermission
                .EnableDiscoveryUser = EnableDiscoveryUser
                .ReadUserSecurityLevel = ReadUserSecurityLevel
                .WriteUserSecurityLevel = WriteUserSecurityLevel
                .Snmpv3AuthType = Snmpv3AuthType
                .Snmpv3Encryption = Snmpv3Encryption
                .UdpPortNo = UdpPortNo
                .ContextName = ContextName
                ' The copy receives the result of the list's own Copy rather than the source's
                ' list object.
                .CommunityList = CommunityList.Copy()
                .UserList = UserList.Copy()
                ' Called without parentheses; this is the same call as SnmpTrap.Copy().
                .SnmpTrap = SnmpTrap.Copy
            End With
            ' The returned instance matches the source under Equals, provided each child's Copy
            ' result matches its source too.
            Return workDestination
        End Function
        '―――――――――――――――――――――――――――――――――――――――――――――――
        ' List  : Equals()
        ' Input :  objInfo：検査値--CSnmp
        ' Output:  =しているかのフラグ--Boolean
        '-----------------------------------------------------------------------
        ' 機能  : =による比較
        ' <vsixej>
        ' <history>
        ' Date0：2009.9.24      Create     v3.0
        ' </history>
        ' </vsixej>
        '―――――――――――――――――――――――――――――――――――――――――――――――
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean

            ' objInfo must not be Nothing, because reading .Enable from it would throw
            ' NullReferenceException. The string properties of this instance must also not be
            ' Nothing, because Equals is called on each of them.
            With objInfo
                ' String.Equals compares ordinally and is case-sensitive. For example, "True" and
                ' "true" compare unequal here, even though CBool reads both as True.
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
                ' List comparison is handed to CCommunityList.Equals, and the same applies to
                ' UserList and SnmpTrap below.
                If Not CommunityList.Equals(.CommunityList) Then Return False
                If Not UserList.Equals(.UserList) Then Return False
                If Not SnmpTrap.Equals(.SnmpTrap) Then Return False
            End With
            ' Reached only after all fifteen values have compared equal.
            Return True
        End Function
#End Region


#Region "プロパティ（変換用）"
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text. On a new instance "False" gives False, and an
                ' unreadable value throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False". Two instances set through
                ' this property therefore store identical text and pass the ordinal check in
                ' Equals.
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        ''' <summary></summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' The backing field starts as "True", so on a new instance this property reads
                ' True, unlike the other switches in this class.
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes the capitalized "True"/"False" form, the same form as the field defaults.
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property

#End Region

    End Class
End Namespace
