' Keeps the SNMP settings as a serializable data object. Scalar options are strings with defaults,
' and the community list, the SNMPv3 user list and the trap settings are nested objects created
' along with the instance. Copy assigns each string and takes each nested object's own Copy.
' Equals checks the same fourteen members in the same order and stops at the first mismatch. Five
' XmlIgnore Boolean properties convert the "True"/"False" strings to and from Boolean through
' Visual Basic's implicit conversions.
Namespace AdminSetting.Network
	''' <summary>
	''' The serializer uses Snmp as this type's XML name.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="Snmp")> Public Class CSnmp
		''' <summary>
		''' CCommunityList.MAXの数値を定義します。
		''' </summary>
		Public Const CommunityList_Max As Integer = 2
		''' <summary>
		''' CUserList.MAXの数値を定義します。
		''' </summary>
		Public Const UserList_Max As Integer = 3

		''' <summary>
		''' ReadUserSecurityLevelの設定値を定義します。
		''' </summary>
		Public Const ReadUserSecurityLevel_None As String = "None"
		''' <summary>
		''' ReadUserSecurityLevel starts at None. These two values are the other texts it is meant
		''' to hold.
		''' </summary>
		Public Const ReadUserSecurityLevel_AuthPassword As String = "AuthPassword"
		Public Const ReadUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

		''' <summary>
		''' WriteUserSecurityLevelの設定値を定義します。
		''' </summary>
		Public Const WriteUserSecurityLevel_None As String = "None"
		''' <summary>
		''' The write levels use the same three texts as the read levels, so a value from one set
		''' equals the matching constant of the other.
		''' </summary>
		Public Const WriteUserSecurityLevel_AuthPassword As String = "AuthPassword"
		Public Const WriteUserSecurityLevel_AuthPrivPassword As String = "AuthPrivPassword"

		''' <summary>
		''' Snmpv3AuthTypeの設定値を定義します。
		''' </summary>
		Public Const Snmpv3AuthType_MD5 As String = "Md5"
		''' <summary>
		''' The SHA-1 text here is "Sha_1", unlike "Sha1" in the S/MIME settings, so the constants
		''' of the two classes are not interchangeable.
		''' </summary>
		Public Const Snmpv3AuthType_SHA1 As String = "Sha_1"

		''' <summary>
		''' Snmpv3Encryptionの設定値を定義します。
		''' </summary>
		Public Const Snmpv3Encryption_DES As String = "Des"
		''' <summary>
		''' Snmpv3AuthType and Snmpv3Encryption both start as empty strings, which match none of
		''' these constants until a value is set.
		''' </summary>
		Public Const Snmpv3Encryption_AES128bit As String = "Aes128"

		''' <summary>
		''' 使用する(true/False)
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' SNMP v1/Snmp v2c
		''' </summary>
		Private myEnableSnmpV1V2 As String = "False"
		''' <summary>
		''' SNMP v3
		''' </summary>
		Private myEnableSnmpV3 As String = "False"
		''' <summary>
		''' Set permission for Write Community
		''' </summary>
		Private myWriteCommunityPermission As String = "True"
		''' <summary>
		''' Discovery User
		''' </summary>
		Private myEnableDiscoveryUser As String = "False"
		''' <summary>
		''' ReadUserSecurityLevel
		''' </summary>
		Private myReadUserSecurityLevel As String = ReadUserSecurityLevel_None
		''' <summary>
		''' WriteUserSecurityLevel
		''' </summary>
		Private myWriteUserSecurityLevel As String = WriteUserSecurityLevel_None
		''' <summary>
		''' Snmpv3AuthType
		''' </summary>
		Private mySnmpv3AuthType As String = ""
		''' <summary>
		''' Snmpv3Encryption
		''' </summary>
		Private mySnmpv3Encryption As String = ""
		''' <summary>
		''' UdpPortNo
		''' </summary>
		Private myUdpPortNo As String = ""

        ''' <summary>
        ''' ContextName
        ''' </summary>
        Private myContextName As String = ""
		''' <summary>
		''' CommunityList
		''' </summary>
		Private myCommunityList As New Parameter.CCommunityList
		''' <summary>
		''' UserList
		''' </summary>
		Private myUserList As New CUserList
		''' <summary>
		''' SnmpTrap
		''' </summary>
		Private mySnmpTrap As New Parameter.CSnmpTrap

		''' <summary>
		''' Stored as text, normally "True" or "False". IsEnable converts the same field to and from
		''' Boolean.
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

		''' <summary>
		''' WriteCommunityPermission is the only flag here whose default is "True"; the others start
		''' as "False".
		''' </summary>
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

		''' <summary>
		''' The port is kept and compared as text, so "161" and "0161" count as different in Equals.
		''' </summary>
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
		''' The setter stores the given reference. Copy and Equals call Copy and Equals on it, so it
		''' must not be Nothing when they run.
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
		''' The same rule applies here: Copy and Equals need a non-Nothing user list.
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
		''' Does nothing itself. All defaults, including the three nested objects, come from the
		''' field initializers.
		''' </summary>
		Public Sub New()

		End Sub

		''' <summary>
		''' Returns a new CSnmp. Strings are assigned as they are, because strings are immutable,
		''' and each nested object is replaced by the result of its own Copy.
		''' </summary>
		Public Function Copy() As CSnmp
			With Me
				Dim SnmpValue As New CSnmp

				SnmpValue.Enable = .Enable

				SnmpValue.EnableSnmpV1V2 = .EnableSnmpV1V2

				SnmpValue.EnableSnmpV3 = .EnableSnmpV3

				SnmpValue.WriteCommunityPermission = .WriteCommunityPermission

				SnmpValue.EnableDiscoveryUser = .EnableDiscoveryUser

				SnmpValue.ReadUserSecurityLevel = .ReadUserSecurityLevel

				SnmpValue.WriteUserSecurityLevel = .WriteUserSecurityLevel

				SnmpValue.Snmpv3AuthType = .Snmpv3AuthType

				SnmpValue.Snmpv3Encryption = .Snmpv3Encryption

				SnmpValue.UdpPortNo = .UdpPortNo

				SnmpValue.ContextName = .ContextName

				SnmpValue.CommunityList = .CommunityList.Copy

				' CUserList.Copy adds a Copy of every user in the same order, so indexes in the
				' new list line up with this one.
				SnmpValue.UserList = .UserList.Copy

				SnmpValue.SnmpTrap = .SnmpTrap.Copy

				Return SnmpValue
			End With
		End Function

		''' <summary>
		''' objInfo must not be Nothing, and neither may this object's strings, because their Equals
		''' is called directly. The comparison is ordinal, so "true" and "True" differ here even
		''' though IsEnable reads both as True.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSnmp) As Boolean
			With objInfo
				If (Not (Me.Enable.Equals(.Enable))) Then
					Return False
				End If

				If (Not (Me.EnableSnmpV1V2.Equals(.EnableSnmpV1V2))) Then
					Return False
				End If

				If (Not (Me.EnableSnmpV3.Equals(.EnableSnmpV3))) Then
					Return False
				End If

				If (Not (Me.WriteCommunityPermission.Equals(.WriteCommunityPermission))) Then
					Return False
				End If

				If (Not (Me.EnableDiscoveryUser.Equals(.EnableDiscoveryUser))) Then
					Return False
				End If

				If (Not (Me.ReadUserSecurityLevel.Equals(.ReadUserSecurityLevel))) Then
					Return False
				End If

				If (Not (Me.WriteUserSecurityLevel.Equals(.WriteUserSecurityLevel))) Then
					Return False
				End If

				If (Not (Me.Snmpv3AuthType.Equals(.Snmpv3AuthType))) Then
					Return False
				End If

				If (Not (Me.Snmpv3Encryption.Equals(.Snmpv3Encryption))) Then
					Return False
				End If

				If (Not (Me.UdpPortNo.Equals(.UdpPortNo))) Then
					Return False
				End If

				If (Not (Me.ContextName.Equals(.ContextName))) Then
					Return False
				End If

				If (Not (Me.CommunityList.Equals(.CommunityList))) Then
					Return False
				End If

				' CUserList.Equals compares users position by position, so the same users in a
				' different order make the settings unequal.
				If (Not (Me.UserList.Equals(.UserList))) Then
					Return False
				End If

				If (Not (Me.SnmpTrap.Equals(.SnmpTrap))) Then
					Return False
				End If

			End With
			Return True
		End Function

#Region "Definitions of Boolean-type property"
		''' <summary>
		''' Returning the String field as a Boolean relies on Visual Basic's implicit conversion.
		''' "True" or "False" in any letter case converts. Text that is neither a Boolean nor a
		''' number, such as the empty string, raises InvalidCastException.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> Public Property IsEnable() As Boolean
			Get
				Return myEnable
			End Get
			Set(ByVal Value As Boolean)
				' Assigning a Boolean to the String field stores "True" or "False", which is the
				' same text the serialized Enable property then carries.
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' Uses the same implicit conversion as IsEnable, over myEnableSnmpV1V2.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> Public Property IsEnableSnmpV1V2() As Boolean
			Get
				Return myEnableSnmpV1V2
			End Get
			Set(ByVal Value As Boolean)
				myEnableSnmpV1V2 = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnore()> Public Property IsEnableSnmpV3() As Boolean
			Get
				Return myEnableSnmpV3
			End Get
			Set(ByVal Value As Boolean)
				myEnableSnmpV3 = Value
			End Set
		End Property
		''' <summary>
		''' A new object reads True here, from the field's "True" default.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> Public Property IsWriteCommunityPermission() As Boolean
			Get
				Return myWriteCommunityPermission
			End Get
			Set(ByVal Value As Boolean)
				myWriteCommunityPermission = Value
			End Set
		End Property

		''' <summary>
		''' Uses the same conversion over myEnableDiscoveryUser, whose default reads as False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> Public Property IsEnableDiscoveryUser() As Boolean
			Get
				Return myEnableDiscoveryUser
			End Get
			Set(ByVal Value As Boolean)
				myEnableDiscoveryUser = Value
			End Set
		End Property

#End Region
	End Class
End Namespace
