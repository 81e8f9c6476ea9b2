' Holds SNMP agent settings for XML serialization under the type name Snmp. Protocol-version
' switches and permissions are kept as "True"/"False" text, next to SNMPv3 security,
' authentication and cipher names, port and context text, and three nested objects for
' communities, users and traps. Public constants give the accepted text for the security,
' authentication and cipher fields. Copy and Equals handle strings directly and pass nested
' objects to their own Copy and Equals. The XmlIgnore Is* properties convert the same backing
' strings with CBool and CStr, so those strings must hold text CBool accepts.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Snmpオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Snmp")> _
    Public Class CSnmp

        ' Const
#Region "Const"

        ''' <summary> リスト数上限はLimitに形態情報で定義されている。</summary>
        Public Const CommunityList_Max As Integer = 2
        ''' <summary> リスト数上限はLimitに形態情報で定義されている。</summary>
        Public Const UserList_Max As Integer = 3
        ''' <summary>セキュリティレベル(読み取りユーザ)なし</summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリティレベル(読み取りユーザ)認証のみ</summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリティレベル(読み取りユーザ)認証+暗号化</summary>
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>セキュリティレベル(書き込みユーザ)なし</summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        ''' <summary>セキュリティレベル(書き込みユーザ)認証のみ</summary>
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        ''' <summary>セキュリティレベル(書き込みユーザ)認証+暗号化</summary>
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>認証方式(送信認証)MD5</summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>認証方式(送信認証)SHA1</summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        ''' <summary>暗号化方式(送信認証)Des</summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        ''' <summary>暗号化方式(送信認証)Aes128bit</summary>
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"
#End Region


        ' Properties
#Region "プロパティ"

        ''' <summary>
        ''' 永続化データなし
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Text form of a Boolean. IsEnable parses it with CBool, so it must hold text such as
        ''' "True", "false" or a numeric string; "On" or "" makes IsEnable raise
        ''' InvalidCastException.
        ''' </summary>
        Private myEnable As String

        ''' <summary>
        ''' SNMPv1_v2cを表す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSnmpV1V2() As String
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1V2 = Value
            End Set
        End Property
        ''' <summary>
        ''' Same "True"/"False" text rule as Enable, read through IsEnableSnmpV1V2.
        ''' </summary>
        Private myEnableSnmpV1V2 As String

        ''' <summary>
        ''' SNMPv3を利用する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSnmpV3() As String
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV3 = Value
            End Set
        End Property
        ''' <summary>
        ''' Read through IsEnableSnmpV3 with CBool, so only CBool-convertible text works with that
        ''' view.
        ''' </summary>
        Private myEnableSnmpV3 As String

        ''' <summary>
        ''' SNMPv1で利用する(P3a/Pagesで利用)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableSnmpV1() As String
            Get
                Return myEnableSnmpV1
            End Get
            Set(ByVal Value As String)
                myEnableSnmpV1 = Value
            End Set
        End Property
        ''' <summary>
        ''' Another CBool-backed switch with a "False" default; its Boolean view is IsEnableSnmpV1.
        ''' </summary>
        Private myEnableSnmpV1 As String

        ''' <summary>
        ''' 書き込み許可を表す。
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
        ''' The only switch whose default is "True", so a fresh instance reports
        ''' IsWriteCommunityPermission as True.
        ''' </summary>
        Private myWriteCommunityPermission As String

        ''' <summary>
        ''' SSDP/DPWS用 SNMPv3を許可するか否かを表す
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
        ''' CBool-backed like the other switches, with a "False" default.
        ''' </summary>
        Private myEnableDiscoveryUser As String

        ''' <summary>
        ''' セキュリティレベル(読み取りユーザ)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReadUserSecurityLevel() As String
            Get
                Return myReadUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myReadUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Expected to hold one of the ReadUserSecurityLevel_* texts. The read and write constants
        ''' share the same strings ("None", "AuthPassword", "AuthPrivPassword"), so a value valid
        ''' for one field is valid for the other.
        ''' </summary>
        Private myReadUserSecurityLevel As String

        ''' <summary>
        ''' セキュリティレベル(書き込みユーザ)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property WriteUserSecurityLevel() As String
            Get
                Return myWriteUserSecurityLevel
            End Get
            Set(ByVal Value As String)
                myWriteUserSecurityLevel = Value
            End Set
        End Property
        ''' <summary>
        ''' Uses the WriteUserSecurityLevel_* texts, which are identical to the read-side ones, so
        ''' code may compare either field against either set of constants.
        ''' </summary>
        Private myWriteUserSecurityLevel As String

        ''' <summary>
        ''' 認証方式(送信認証)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3AuthType() As String
            Get
                Return mySnmpv3AuthType
            End Get
            Set(ByVal Value As String)
                mySnmpv3AuthType = Value
            End Set
        End Property
        ''' <summary>
        ''' The default is an empty string, which matches none of the Snmpv3AuthType_* constants.
        ''' The "Sha_1" spelling here differs from CSmimeSetting's "Sha1", and Equals compares the
        ''' text exactly.
        ''' </summary>
        Private mySnmpv3AuthType As String

        ''' <summary>
        ''' 暗号化方式(送信認証)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Snmpv3Encryption() As String
            Get
                Return mySnmpv3Encryption
            End Get
            Set(ByVal Value As String)
                mySnmpv3Encryption = Value
            End Set
        End Property
        ''' <summary>
        ''' Empty by default, like the auth type; the constants offer "Des" and "Aes128".
        ''' </summary>
        Private mySnmpv3Encryption As String

        ''' <summary>
        ''' UDPポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UdpPortNo() As String
            Get
                Return myUdpPortNo
            End Get
            Set(ByVal Value As String)
                myUdpPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' The port is kept as text with no parsing or range check in this class.
        ''' </summary>
        Private myUdpPortNo As String

        ''' <summary>
        ''' コンテキスト名
        ''' </summary>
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
        ''' Free text with an empty default; compared case-sensitively in Equals.
        ''' </summary>
        Private myContextName As String

        ''' <summary>
        ''' コミュニティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CommunityList() As CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As CCommunityList)
                myCommunityList = Value
            End Set
        End Property
        ''' <summary>
        ''' This and the user and trap objects below are created in the constructor. Copy and Equals
        ''' call methods on all three, so setting any of them to Nothing makes those calls raise
        ''' NullReferenceException.
        ''' </summary>
        Private myCommunityList As CCommunityList

        ''' <summary>
        ''' ユーザーリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserList() As CUserList
            Get
                Return myUserList
            End Get
            Set(ByVal Value As CUserList)
                myUserList = Value
            End Set
        End Property
        Private myUserList As CUserList

        ''' <summary>
        ''' プロパティ：SNMPトラップ
        ''' </summary>
        ''' <value>プロパティ設定値</value>
        ''' <remarks></remarks>
        Public Property SnmpTrap() As CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property
        Private mySnmpTrap As CSnmpTrap

#End Region

        ' Constructors
#Region "コンストラクタ"

        ''' <summary>
        ''' All switches start as "False" except WriteCommunityPermission, and both security levels
        ''' start at None. Every string is non-Nothing and every nested object exists, which Copy,
        ''' Equals and the CBool views depend on.
        ''' </summary>
        Public Sub New()
            'プロパティ
            myEnable = "False"
            myEnableSnmpV1V2 = "False"
            myEnableSnmpV3 = "False"
            myEnableSnmpV1 = "False"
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

#End Region

        ' Functions
#Region "機能"

        ''' <summary>
        ''' メンバの値をコピーする
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CSnmp
            '変数宣言
            Dim objValue As CSnmp

            'オブジェクトのインスタンス生成
            objValue = New CSnmp

            ' Strings are assigned directly as they are immutable. CommunityList, UserList and
            ' SnmpTrap go through their own Copy, so the clone does not hold this instance's
            ' references. The nested objects that New just created are replaced here.
            With objValue
                '全てのメンバの値をコピーする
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
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy
                .SnmpTrap = SnmpTrap.Copy
            End With

            Return objValue
        End Function

        ''' <summary>
        ''' パラメータオブジェクト比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSnmp) As Boolean

            ' objInfo must not be Nothing. Strings compare ordinally and case-sensitively, so
            ' "True" and "true" differ here even though CBool reads both as True. The three nested
            ' objects are compared last, each through its own Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then
                    Return False
                End If
                If Me.EnableSnmpV3.Equals(.EnableSnmpV3) = False Then
                    Return False
                End If
                If Me.EnableSnmpV1.Equals(.EnableSnmpV1) = False Then
                    Return False
                End If
                If Me.WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then
                    Return False
                End If
                If Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then
                    Return False
                End If
                If Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then
                    Return False
                End If
                If Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then
                    Return False
                End If
                If Me.Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then
                    Return False
                End If
                If Me.Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then
                    Return False
                End If
                If Me.UdpPortNo.Equals(.UdpPortNo) = False Then
                    Return False
                End If
                If Me.ContextName.Equals(.ContextName) = False Then
                    Return False
                End If
                If Me.CommunityList.Equals(.CommunityList) = False Then
                    Return False
                End If
                If Me.UserList.Equals(.UserList) = False Then
                    Return False
                End If
                If Me.SnmpTrap.Equals(.SnmpTrap) = False Then
                    Return False
                End If
            End With

            ' Reached only when all twelve strings and all three nested objects compared equal.
            Return True
        End Function

#End Region
        ' Methods
#Region "プロパティ"
        ''' <summary>
        ''' 永続化データなし
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a string accepts "True"/"False" in any case and numeric text, where
                ' nonzero is True. Any other text, including "" or "On", raises
                ' InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) gives "True" and CStr(False) gives "False", so a value written
                ' through this view can always be read back by the getter.
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' SNMPv1_v2cを表す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                ' Same conversion rule as IsEnable: for example, "1" reads as True, "0" as False,
                ' and "Yes" raises InvalidCastException.
                Return CBool(myEnableSnmpV1V2)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this view stores "True" or "False". A value stored elsewhere as
                ' "true" reads the same here but compares unequal in Equals.
                myEnableSnmpV1V2 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' SNMPv3を利用する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                ' CBool conversion of the backing text; "" raises InvalidCastException rather than
                ' reading as False.
                Return CBool(myEnableSnmpV3)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' SNMPv1で利用する(P3a/Pagesで利用)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableSnmpV1() As Boolean
            Get
                ' Same CBool rule as the other switches; the default "False" reads as False.
                Return CBool(myEnableSnmpV1)
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 書き込み許可を表す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' With the "True" default this returns True for a fresh instance.
                Return CBool(myWriteCommunityPermission)
            End Get
            Set(ByVal Value As Boolean)
                myWriteCommunityPermission = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' SSDP/DPWS用 SNMPv3を許可するか否かを表す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                ' CBool-based like the others; setting it writes "True" or "False" through CStr.
                Return CBool(myEnableDiscoveryUser)
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
