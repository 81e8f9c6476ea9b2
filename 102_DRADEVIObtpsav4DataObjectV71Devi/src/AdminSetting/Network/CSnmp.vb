' Holds the SNMP settings: on/off switches kept as "True"/"False" text, SNMPv3 security levels and
' algorithm names, port and context text, and nested objects for communities, SNMPv3 users and
' traps. XmlSerializer handles the String properties and the nested objects under the type name
' "Snmp". The XmlIgnore Is* properties reach the same fields as Booleans through VB's implicit
' String/Boolean conversion. Copy yields an independent instance by copying the nested objects
' too. Equals compares all fourteen stored values, so an edited copy can be checked against the
' original.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Snmp")> _
    Public Class CSnmp
        ''' <summary>SNMP[on/off]</summary>
        Private myEnable As String
        ''' <summary>SNMPv1/v2c[on/off]</summary>
        Private myEnableSnmpV1V2 As String
        ''' <summary>SNMPv3[on/off]</summary>
        Private myEnableSnmpV3 As String
        ''' <summary>
        ''' 書込みコミュニティ権限有効[ON/OFF]
        ''' </summary>
        Private myWriteCommunityPermission As String
        ''' <summary>デバイス登録時のユーザー認証[on/off]</summary>
        Private myEnableDiscoveryUser As String
        ''' <summary>セキュリティレベル(読解)[None/AuthPassword/AuthPrivPassword]</summary>
        Private myReadUserSecurityLevel As String
        ''' <summary>セキュリティレベル(書込み)[None/AuthPassword/AuthPrivPassword]</summary>
        Private myWriteUserSecurityLevel As String
        ''' <summary>認証アルゴリズム[MD5/Sha_1]</summary>
        Private mySnmpv3AuthType As String
        ''' <summary>暗号化のアルゴリズム[Des/Aes128]</summary>
        Private mySnmpv3Encryption As String
        ''' <summary>ポート番号(読解専用)</summary>
        Private myUdpPortNo As String
        ''' <summary>コンテキスト名(読解専用)</summary>
        Private myContextName As String
        ''' <summary>コミュニティリスト(読解専用)</summary>
        Private myCommunityList As Parameter.CCommunityList
        ''' <summary>ユーザーリスト(読解専用)</summary>
        Private myUserList As CUserList
        ''' <summary>SNMPトラップ(読解専用)</summary>
        Private mySnmpTrap As Parameter.CSnmpTrap

        ''' <summary>コミュニティの最大数</summary>
        Public Const CommunityList_Max As Integer = 2
        ''' <summary>ユーザーの最大数</summary>
        Public Const UserList_Max As Integer = 3
        ''' <summary>読み込み時（セキュリティレベル※読解用）[None/AuthPassword/AuthPrivPassword]</summary>
        Public Const ReadUserSecurityLevel_None As String = "None"
        ''' <summary>
        ''' The read and write security-level constants use the same three texts, so a value taken
        ''' from one set equals its counterpart in the other. None of these constants is enforced by
        ''' the setters.
        ''' </summary>
        Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>書き込み時（セキュリティレベル※書き込み用）[None/AuthPassword/AuthPrivPassword]</summary>
        Public Const WriteUserSecurityLevel_None As String = "None"
        Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
        Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"
        ''' <summary>Snmpv3AuthType[MD5/Sha_1]</summary>
        Public Const Snmpv3AuthType_MD5 As String = "Md5"
        ''' <summary>
        ''' The algorithm names are exact texts such as "Sha_1" and "Aes128". Because Equals
        ''' compares ordinally, any other spelling counts as a different setting.
        ''' </summary>
        Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"
        ''' <summary>Snmpv3Encryption[DES/AES128bit]</summary>
        Public Const Snmpv3Encryption_DES As String = "Des"
        Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

        ''' <summary>初期化</summary>
        Sub New()
            ' Boolean.FalseString is "False", the same text that assigning False through an Is*
            ' property stores. A fresh instance therefore equals one that was switched off through
            ' IsEnable.
            myEnable = Boolean.FalseString
            myEnableSnmpV1V2 = Boolean.FalseString
            myEnableSnmpV3 = Boolean.FalseString
            ' The write community permission is the only switch that starts enabled ("True"), so
            ' IsWriteCommunityPermission reads True on a new instance.
            myWriteCommunityPermission = Boolean.TrueString
            myEnableDiscoveryUser = Boolean.FalseString
            myReadUserSecurityLevel = ReadUserSecurityLevel_None
            myWriteUserSecurityLevel = WriteUserSecurityLevel_None
            ' These fields start as "" rather than Nothing so that Equals can call String.Equals
            ' on them safely. Note that "" is not one of the Snmpv3AuthType or Snmpv3Encryption
            ' constants.
            mySnmpv3AuthType = ""
            mySnmpv3Encryption = ""
            myUdpPortNo = ""
            myContextName = ""
            myCommunityList = New Parameter.CCommunityList
            ' A new CUserList is an empty CollectionBase. Nothing in this class checks either list
            ' against CommunityList_Max or UserList_Max.
            myUserList = New CUserList
            mySnmpTrap = New Parameter.CSnmpTrap
        End Sub

        ''' <summary>複製作成</summary>
        Public Function Copy() As CSnmp
            ' The strings are shared, which is harmless because they are immutable.
            Dim objAns As New CSnmp

            With objAns
                .Enable = Enable
                .EnableSnmpV1V2 = EnableSnmpV1V2
                .EnableSnmpV3 = EnableSnmpV3
                .WriteCommunityPermission = WriteCommunityPermission
                .EnableDiscoveryUser = EnableDiscoveryUser
                .ReadUserSecurityLevel = ReadUserSecurityLevel
                .WriteUserSecurityLevel = WriteUserSecurityLevel
                .Snmpv3AuthType = Snmpv3AuthType
                .Snmpv3Encryption = Snmpv3Encryption
                .UdpPortNo = UdpPortNo
                .ContextName = ContextName
                ' The three nested objects are copied through their own Copy methods.
                ' CUserList.Copy copies each user, so editing the clone's users never reaches this
                ' instance. If any of these three objects is Nothing, a NullReferenceException is
                ' thrown.
                .CommunityList = CommunityList.Copy
                .UserList = UserList.Copy
                .SnmpTrap = SnmpTrap.Copy
            End With

            Return objAns
        End Function

        ''' <summary>比較関数</summary>
        Public Overloads Function Equals(ByVal objInfo As CSnmp) As Boolean
            ' This overloads Equals rather than overriding it. Strings are compared ordinally and
            ' case-sensitively, and the first difference returns False. objInfo and every member
            ' on this side must not be Nothing.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If EnableSnmpV1V2.Equals(.EnableSnmpV1V2) = False Then Return False
                If EnableSnmpV3.Equals(.EnableSnmpV3) = False Then Return False
                If WriteCommunityPermission.Equals(.WriteCommunityPermission) = False Then Return False
                If EnableDiscoveryUser.Equals(.EnableDiscoveryUser) = False Then Return False
                If ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel) = False Then Return False
                If WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel) = False Then Return False
                If Snmpv3AuthType.Equals(.Snmpv3AuthType) = False Then Return False
                If Snmpv3Encryption.Equals(.Snmpv3Encryption) = False Then Return False
                If UdpPortNo.Equals(.UdpPortNo) = False Then Return False
                If ContextName.Equals(.ContextName) = False Then Return False
                If CommunityList.Equals(.CommunityList) = False Then Return False
                ' CUserList.Equals compares position by position, so the same users in a different
                ' order count as a change.
                If UserList.Equals(.UserList) = False Then Return False
                If SnmpTrap.Equals(.SnmpTrap) = False Then Return False
            End With

            Return True
        End Function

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
            Set(value As String)
                myWriteCommunityPermission = value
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

        Public Property CommunityList() As Parameter.CCommunityList
            Get
                Return myCommunityList
            End Get
            Set(ByVal Value As Parameter.CCommunityList)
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

        Public Property SnmpTrap() As Parameter.CSnmpTrap
            Get
                Return mySnmpTrap
            End Get
            Set(ByVal Value As Parameter.CSnmpTrap)
                mySnmpTrap = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The stored string is converted to Boolean implicitly, which needs Option Strict
                ' Off. "True" and "False" convert in any letter case, and numeric text converts
                ' with zero as False. Text such as "" or "On" throws InvalidCastException.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean stores the text "True" or "False", the same as
                ' Boolean.TrueString or Boolean.FalseString.
                myEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV1V2() As Boolean
            Get
                Return myEnableSnmpV1V2
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV1V2 = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableSnmpV3() As Boolean
            Get
                Return myEnableSnmpV3
            End Get
            Set(ByVal Value As Boolean)
                myEnableSnmpV3 = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsWriteCommunityPermission() As Boolean
            Get
                ' This uses the same conversion as IsEnable, and it reads True on a fresh instance
                ' because the field starts as "True".
                Return myWriteCommunityPermission
            End Get
            Set(value As Boolean)
                myWriteCommunityPermission = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableDiscoveryUser() As Boolean
            Get
                Return myEnableDiscoveryUser
            End Get
            Set(ByVal Value As Boolean)
                myEnableDiscoveryUser = Value
            End Set
        End Property

    End Class
End Namespace
