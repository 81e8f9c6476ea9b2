' Data objects for the Print Easy authentication settings and for a search-attribute account and a
' selection list, built to be read and written by the XmlSerializer. CPrintEasyAuthentication
' holds an On/Off flag, a main directory server setting and an alternative server block; that
' block holds a detail object, which holds a second server setting with the same fields as the
' main one. Each type pairs a deep Copy, which calls Copy on every nested object, with a typed
' Equals overload that compares fields in order and stops at the first mismatch. Flags are stored
' as the serialized strings "On"/"Off", with XmlIgnore'd Boolean views. The edit-state flag is
' copied but never serialized or compared.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter
Namespace UserAuth.Parameter
#Region "Print Easy Auth"
	''' <summary>
	''' The XmlType attribute fixes the type name written by the XmlSerializer, so renaming the
	''' class does not change the XML.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="PrintEasyAuthentication")> _
Public Class CPrintEasyAuthentication
#Region "Const"
	'On Off識別
	Private Const COMMON_ON As String = "On"
	Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
	''' <summary>
	''' Raw serialized text; any string is accepted here, and only the exact text "On" reads as
	''' enabled through IsEnable.
	''' </summary>
	Private myEnable As String
	Private myServerSetting As CPrintEasyAuthServerSetting
	Private myAlterNativeServerSetting As CPrintEasyAlternativeServerSetting
	''' <summary>
	''' Edit state kept for the caller. Its property is XmlIgnore'd and Equals skips it, so two
	''' objects that differ only in edit state compare equal.
	''' </summary>
	Private myEditFlag As Common.CEnumDefine.EEditFlag
#End Region

#Region "Property"
	'使用：オン／オフ
	Public Property Enable() As String
		Get
			Return myEnable
		End Get
		Set(ByVal value As String)
			myEnable = value
		End Set
	End Property

	'サーバー設定
	<System.Xml.Serialization.XmlElement(ElementName:="ServerSetting")> _
	Public Property ServerSetting() As CPrintEasyAuthServerSetting
		Get
			Return myServerSetting
		End Get
		Set(ByVal value As CPrintEasyAuthServerSetting)
			myServerSetting = value
		End Set
	End Property

	'代替認証サーバー設定
	Public Property AlternativeServerSetting() As CPrintEasyAlternativeServerSetting
		Get
			Return myAlterNativeServerSetting
		End Get
		Set(ByVal value As CPrintEasyAlternativeServerSetting)
			myAlterNativeServerSetting = value
		End Set
	End Property
#End Region

#Region "Constructor"
	''' <summary>
	''' Every child object is created here, so Copy and Equals can dereference them without null
	''' checks, unless a setter later assigns Nothing.
	''' </summary>
	Public Sub New()
		myEnable = COMMON_OFF
		myServerSetting = New CPrintEasyAuthServerSetting
		myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
		myAlterNativeServerSetting = New CPrintEasyAlternativeServerSetting
	End Sub
#End Region

#Region "Method"
	''' <summary>
	''' Deep copy: nested settings are duplicated through their own Copy, so editing the copy never
	''' touches this instance. A Nothing child makes this throw a NullReferenceException.
	''' </summary>
	Public Function Copy() As CPrintEasyAuthentication
		Dim objNew As New CPrintEasyAuthentication
		With objNew
			.Enable = Me.Enable
			.ServerSetting = Me.ServerSetting.Copy()
			' EditFlag is carried over even though Equals ignores it, so a copy keeps its edit
			' state.
			.EditFlag = Me.EditFlag
			.AlternativeServerSetting = Me.AlternativeServerSetting.Copy()
		End With
		Return objNew
	End Function

	''' <summary>
	''' objInfo must not be Nothing, because the With block dereferences it. String.Equals is
	''' ordinal and case-sensitive here, so "on" and "On" differ.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthentication) As Boolean

		With objInfo
			'使用：オン／オフ
			If Me.Enable.Equals(.Enable) = False Then Return False
			'サーバー設定
			If Me.ServerSetting.Equals(.ServerSetting) = False Then Return False
			'代替認証サーバー設定
			If Me.AlternativeServerSetting.Equals(.AlternativeServerSetting) = False Then Return False
		End With

		Return True
	End Function

#End Region

#Region "Property"
	''' <summary>
	''' Getter with a side effect: a Nothing or empty Enable is rewritten to "Off" before the test.
	''' The match is case-sensitive, so "on" yields False while "On" yields True.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsEnable() As Boolean
		Get
			If String.IsNullOrEmpty(myEnable) Then
				myEnable = COMMON_OFF
			End If
			If Me.myEnable.Equals(COMMON_ON) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			' The setter always writes the canonical text, so values set through IsEnable
			' round-trip through XML unchanged.
			If True = value Then
				myEnable = COMMON_ON
			Else
				myEnable = COMMON_OFF
			End If
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property EditFlag() As Common.CEnumDefine.EEditFlag
		Get
			Return myEditFlag
		End Get
		Set(ByVal value As Common.CEnumDefine.EEditFlag)
			myEditFlag = value
		End Set
	End Property

	''' <summary>
	''' Both error kinds count. NotRegistered, the constructor default, and Modified return False.
	''' </summary>
	Public Function IsError() As Boolean
		Select Case myEditFlag
			Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' Only Modified counts as edited. An error state returns False here even if the data was
	''' changed.
	''' </summary>
	Public Function IsEdited() As Boolean
		Select Case myEditFlag
			Case Common.CEnumDefine.EEditFlag.Modified
				Return True
			Case Else
				Return False
		End Select
	End Function

#End Region

End Class

''' <summary>
''' Directory server connection settings: timeout, address, three search base/range pairs, search
''' attribute, SSL and its verification strength, ports, bind method, nested user object, referral
''' flag and synchronized server. There is no XmlType attribute, so the serializer uses the class
''' name.
''' </summary>
Public Class CPrintEasyAuthServerSetting
#Region "Const"
	'On Off識別
	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"
	'Authentication Method
	Public Const AuthenticationMethod_Simple As String = "Simple"
	Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
	Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
	Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
	Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
	'検索範囲
	Public Const SubTree As String = "EntireTree"
	Public Const OneLevel As String = "OneHierarchy"
#End Region

#Region "Member"
	'タイムアウト
	Private myTimeOut As String
	'ローカルサーバーアドレス
	Private myServerAddress As String
	'検索起点1
	Private mySearchBase As String
	'検索範囲
	Private mySearchRange As String
	'検索起点2
	Private mySearchBase2 As String
	'検索範囲
	Private mySearchRange2 As String
	'検索起点3
	Private mySearchBase3 As String
	'検索範囲
	Private mySearchRange3 As String
	'検索属性
	Private mySearchAttribute As String
	'SSL
	Private mySslOn As String
	'検証強度
	Private myVerificationStrength As CVerificationStrength
	'ポート
	Private myPortNo As String
	'SSLポート
	Private mySslPortNo As String
	'認証方式
	Private myAuthenticationMethod As String
	'User Authentication
	Private myLdapUser As CLdapUser
	'参照
	Private myReferral As String
	'同期サーバー
	Private mySynchronizedServer As String
#End Region

#Region "Property"
	'タイムアウト
	Public Property TimeOut() As String
		Get
			Return Me.myTimeOut
		End Get
		Set(ByVal Value As String)
			Me.myTimeOut = Value
		End Set
	End Property

	'ローカルサーバーアドレス
	Public Property ServerAddress() As String
		Get
			Return Me.myServerAddress
		End Get
		Set(ByVal Value As String)
			Me.myServerAddress = Value
		End Set
	End Property

	'検索起点1
	Public Property SearchBase() As String
		Get
			Return Me.mySearchBase
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange() As String
		Get
			Return Me.mySearchRange
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange = Value
		End Set
	End Property

	'検索起点2
	Public Property SearchBase2() As String
		Get
			Return Me.mySearchBase2
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase2 = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange2() As String
		Get
			Return Me.mySearchRange2
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange2 = Value
		End Set
	End Property

	'検索起点3
	Public Property SearchBase3() As String
		Get
			Return Me.mySearchBase3
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase3 = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange3() As String
		Get
			Return Me.mySearchRange3
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange3 = Value
		End Set
	End Property

	'検索属性
	Public Property SearchAttribute() As String
		Get
			Return Me.mySearchAttribute
		End Get
		Set(ByVal Value As String)
			Me.mySearchAttribute = Value
		End Set
	End Property

	'SSL
	Public Property SslOn() As String
		Get
			Return Me.mySslOn
		End Get
		Set(ByVal Value As String)
			Me.mySslOn = Value
		End Set
	End Property

	'検証強度
	Public Property VerificationStrength() As CVerificationStrength
		Get
			Return Me.myVerificationStrength
		End Get
		Set(value As CVerificationStrength)
			Me.myVerificationStrength = value
		End Set
	End Property

	'ポート
	Public Property PortNo() As String
		Get
			Return Me.myPortNo
		End Get
		Set(ByVal Value As String)
			Me.myPortNo = Value
		End Set
	End Property

	'SSLポート
	Public Property SslPortNo() As String
		Get
			Return Me.mySslPortNo
		End Get
		Set(ByVal Value As String)
			Me.mySslPortNo = Value
		End Set
	End Property

	'認証方式
	Public Property AuthenticationMethod() As String
		Get
			Return Me.myAuthenticationMethod
		End Get
		Set(ByVal Value As String)
			Me.myAuthenticationMethod = Value
		End Set
	End Property

	'User Authentication
	Public Property LdapUser() As CLdapUser
		Get
			Return Me.myLdapUser
		End Get
		Set(ByVal Value As CLdapUser)
			Me.myLdapUser = Value
		End Set
	End Property
	'Reference
	Public Property Referral() As String
		Get
			Return Me.myReferral
		End Get
		Set(ByVal Value As String)
			Me.myReferral = Value
		End Set
	End Property

	'同期サーバー
	Public Property SynchronizedServer() As String
		Get
			Return Me.mySynchronizedServer
		End Get
		Set(ByVal Value As String)
			Me.mySynchronizedServer = Value
		End Set
	End Property

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The defaults use empty strings rather than Nothing, so Equals can call .Equals on every
    ''' string field. Port 389 and SSL port 636 are the standard LDAP and LDAP-over-SSL ports. Each
    ''' search range starts as "EntireTree", and Referral starts "On".
    ''' </summary>
    Public Sub New()
        myTimeOut = "60"
        myServerAddress = "0.0.0.0"
        mySearchBase = ""
        mySearchRange = SubTree
        mySearchBase2 = ""
        mySearchRange2 = SubTree
        mySearchBase3 = ""
        mySearchRange3 = SubTree
        mySearchAttribute = "uid"
        mySslOn = COMMON_OFF
        myVerificationStrength = New CVerificationStrength
        myPortNo = "389"
        mySslPortNo = "636"
        myAuthenticationMethod = AuthenticationMethod_Simple
        myLdapUser = New CLdapUser
        myReferral = COMMON_ON
        mySynchronizedServer = "0"
    End Sub


#End Region

#Region "Method"
	''' <summary>
	''' Strings are assigned directly because .NET strings are immutable. VerificationStrength and
	''' LdapUser are duplicated with their own Copy, so a Nothing in either throws.
	''' </summary>
	Public Function Copy() As CPrintEasyAuthServerSetting
		Dim objNew As New CPrintEasyAuthServerSetting

		With objNew
			.TimeOut = Me.TimeOut
			.ServerAddress = Me.ServerAddress
			.SearchBase = Me.SearchBase
			.SearchRange = Me.SearchRange
			.SearchBase2 = Me.SearchBase2
			.SearchRange2 = Me.SearchRange2
			.SearchBase3 = Me.SearchBase3
			.SearchRange3 = Me.SearchRange3
			.SearchAttribute = Me.SearchAttribute
			.SslOn = Me.SslOn
			.VerificationStrength = Me.VerificationStrength.Copy
			.PortNo = Me.PortNo
			.SslPortNo = Me.SslPortNo
			.AuthenticationMethod = Me.AuthenticationMethod
			.Referral = Me.Referral
			.LdapUser = Me.LdapUser.Copy
			.SynchronizedServer = Me.SynchronizedServer
		End With
		Return objNew
	End Function

	''' <summary>
	''' The comparison order matters only for speed; any single mismatch returns False. objInfo must
	''' not be Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthServerSetting) As Boolean

		' The SSL port is compared only when this instance has SSL on. SslOn has already been
		' found equal by then, so both sides agree. For example, both sides Off with SSL ports
		' "636" and "1636" still compare equal.
		With objInfo
			'タイムアウト
			If Me.TimeOut.Equals(.TimeOut) = False Then Return False
			'ローカルサーバーアドレス
			If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
			'検索起点1
			If Me.SearchBase.Equals(.SearchBase) = False Then Return False
			'検索範囲
			If Me.SearchRange.Equals(.SearchRange) = False Then
				' A range difference is ignored when both search bases are empty, since the bases
				' already compared equal above. Example: bases "" and "", ranges "EntireTree" and
				' "OneHierarchy" means this pair passes. Bases "ou=a" and "ou=a" with the same
				' range difference returns False.
				If (Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase)) Then
					Return False
				End If
			End If
			'検索起点2
			If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
			'検索範囲
			If Me.SearchRange2.Equals(.SearchRange2) = False Then
				' Same rule for the second pair: the range matters only when SearchBase2 is
				' non-empty.
				If (Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2)) Then
					Return False
				End If
			End If
			'検索起点3
			If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
			'検索範囲
			If Me.SearchRange3.Equals(.SearchRange3) = False Then
				' Same rule for the third pair: the range matters only when SearchBase3 is
				' non-empty.
				If (Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3)) Then
					Return False
				End If
			End If
			'検索属性
			If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
			'SSL
			If Me.SslOn.Equals(.SslOn) = False Then Return False
			'検証強度
			If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
			'ポート
			If Me.PortNo.Equals(.PortNo) = False Then Return False
			'SSLポート
			If IsSslOn AndAlso Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
			'認証方式
			If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
			'Reference
			If Me.Referral.Equals(.Referral) = False Then Return False
			'User Authentication
			If Me.LdapUser.Equals(.LdapUser) = False Then Return False
			'同期サーバー
			If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
		End With

		Return True
	End Function


#End Region

#Region "Property"
	''' <summary>
	''' A Nothing or empty SslOn is rewritten to "Off" on read. The match is case-sensitive, so "ON"
	''' reads as False.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsSslOn() As Boolean
		Get
			If String.IsNullOrEmpty(mySslOn) Then
				mySslOn = COMMON_OFF
			End If
			If Me.mySslOn.Equals(COMMON_ON) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If True = value Then
				mySslOn = COMMON_ON
			Else
				mySslOn = COMMON_OFF
			End If
		End Set

	End Property

	''' <summary>
	''' The getter fills an empty value with "Off", although the constructor's default is "On". Only
	''' a value that was explicitly cleared reads as off here.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsReferral() As Boolean
		Get
			If String.IsNullOrEmpty(myReferral) Then
				myReferral = COMMON_OFF
			End If
			If Me.myReferral.Equals(COMMON_ON) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If True = value Then
				myReferral = COMMON_ON
			Else
				myReferral = COMMON_OFF
			End If
		End Set

	End Property
#End Region

End Class

	''' <summary>
	''' Wrapper for the alternative server: an On/Off flag, the detail block, and an edit state that
	''' Equals ignores.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="PrintEasyAlternativeServerSetting")> _
Public Class CPrintEasyAlternativeServerSetting
#Region "Const"
	'On Off識別
	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
	''' <summary>
	''' Serialized "On"/"Off" text for the alternative server. IsEnable reads it without rewriting
	''' it.
	''' </summary>
	Private myEnable As String
	Private myDetail As CPrintEasyAlternativeServerSettingDetail
	Private myEditFlag As Common.CEnumDefine.EEditFlag

#End Region

#Region "Property"
	'使用：オン／オフ
	Public Property Enable() As String
		Get
			Return myEnable
		End Get
		Set(ByVal value As String)
			myEnable = value
		End Set
	End Property


	'詳細
	Public Property Detail() As CPrintEasyAlternativeServerSettingDetail
		Get
			Return myDetail
		End Get
		Set(ByVal value As CPrintEasyAlternativeServerSettingDetail)
			myDetail = value
		End Set
	End Property

#End Region

#Region "Constructor"
	''' <summary>
	''' Creates the detail object so that Copy and Equals can dereference it.
	''' </summary>
	Public Sub New()
		myEnable = COMMON_OFF
		myDetail = New CPrintEasyAlternativeServerSettingDetail
		myEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
	End Sub

#End Region

#Region "Method"
	''' <summary>
	''' Deep copy through Detail.Copy. The edit state is copied too.
	''' </summary>
	Public Function Copy() As CPrintEasyAlternativeServerSetting
		Dim objNew As New CPrintEasyAlternativeServerSetting
		With objNew
			.Enable = Me.Enable
			.Detail = Me.Detail.Copy()
			.EditFlag = Me.EditFlag
		End With
		Return objNew
	End Function

	''' <summary>
	''' Compares only Enable, exactly and case-sensitively, and the detail. EditFlag is excluded.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSetting) As Boolean

		With objInfo

			'使用：オン／オフ
			If Me.Enable.Equals(.Enable) = False Then Return False
			'詳細
			If Me.Detail.Equals(.Detail) = False Then Return False
		End With

		Return True
	End Function


#End Region

#Region "Property"
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsEnable() As Boolean
		Get
			' Unlike CPrintEasyAuthentication.IsEnable, this getter compares case-insensitively
			' and does not rewrite an empty value. "ON" and "on" read True, and Nothing reads
			' False with the field left as Nothing.
			If Not String.IsNullOrEmpty(Me.myEnable) AndAlso Me.myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If True = value Then
				myEnable = COMMON_ON
			Else
				myEnable = COMMON_OFF
			End If
		End Set
	End Property

	<System.Xml.Serialization.XmlIgnore()> _
	Public Property EditFlag() As Common.CEnumDefine.EEditFlag
		Get
			Return myEditFlag
		End Get
		Set(ByVal value As Common.CEnumDefine.EEditFlag)
			myEditFlag = value
		End Set
	End Property

	''' <summary>
	''' True for OnError and OnErrorDuplicate only, mirroring CPrintEasyAuthentication.IsError.
	''' </summary>
	Public Function IsError() As Boolean
		Select Case myEditFlag
			Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
				Return True
			Case Else
				Return False
		End Select
	End Function

	''' <summary>
	''' True only when the edit state is Modified.
	''' </summary>
	Public Function IsEdited() As Boolean
		Select Case myEditFlag
			Case Common.CEnumDefine.EEditFlag.Modified
				Return True
			Case Else
				Return False
		End Select
	End Function

#End Region
End Class


''' <summary>
''' Switch-back behaviour for the alternative server: a reconnect mode, an interval string, and the
''' server connection settings used for it.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="PrintEasyAlternativeServerSettingDetail")> _
Public Class CPrintEasyAlternativeServerSettingDetail
#Region "Const"
	'サーバー切り替え
	Public Const ServerReconnect_NonInterval As String = "NonInterval"
	Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region "Member"
	Private myServerReconnect As String
	''' <summary>
	''' Kept and compared even when the mode is NonInterval. For example, two NonInterval objects
	''' with intervals "30" and "45" are not equal.
	''' </summary>
	Private myIntervalTime As String
	Private myServerSetting As CPrintEasyAuthAlternativeServerSetting

#End Region

#Region "Property"
	'サーバー切り替え
	Public Property ServerReconnect() As String
		Get
			Return myServerReconnect
		End Get
		Set(ByVal value As String)
			myServerReconnect = value
		End Set
	End Property

	'サーバー切り替えのインターバル時間
	Public Property IntervalTime() As String
		Get
			Return myIntervalTime
		End Get
		Set(ByVal value As String)
			myIntervalTime = value
		End Set
	End Property

	Public Property ServerSetting() As CPrintEasyAuthAlternativeServerSetting
		Get
			Return myServerSetting
		End Get
		Set(ByVal value As CPrintEasyAuthAlternativeServerSetting)
			myServerSetting = value
		End Set
	End Property

#End Region

#Region "Constructor"
	''' <summary>
	''' Defaults: no interval switching, an interval of "30", and a fresh server setting, so Copy
	''' and Equals need no null check.
	''' </summary>
	Public Sub New()
		myServerReconnect = ServerReconnect_NonInterval
		myIntervalTime = "30"
		myServerSetting = New CPrintEasyAuthAlternativeServerSetting
	End Sub

#End Region

#Region "Method"
	''' <summary>
	''' Deep copy; the nested server setting is duplicated through its own Copy.
	''' </summary>
	Public Function Copy() As CPrintEasyAlternativeServerSettingDetail
		Dim objNew As New CPrintEasyAlternativeServerSettingDetail
		With objNew
			.ServerReconnect = Me.ServerReconnect
			.IntervalTime = Me.IntervalTime
			.ServerSetting = Me.ServerSetting.Copy()
		End With
		Return objNew
	End Function

	''' <summary>
	''' ServerReconnect and IntervalTime are compared case-sensitively as text. The nested setting
	''' applies its own search-range and SSL-port rules.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPrintEasyAlternativeServerSettingDetail) As Boolean

		With objInfo

			'サーバー切り替え
			If Me.ServerReconnect.Equals(.ServerReconnect) = False Then Return False
			'サーバー切り替えのインターバル時間
			If Me.IntervalTime.Equals(.IntervalTime) = False Then Return False
			'サーバー設定
			If Me.ServerSetting.Equals(.ServerSetting) = False Then Return False

		End With

		Return True
	End Function


#End Region

#Region "Property"
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsServerReconnect() As Boolean
		Get
			' True only for "Interval" in any letter case. Nothing, empty or any other text reads
			' False without changing the field.
			If Not Me.myServerReconnect Is Nothing AndAlso Me.myServerReconnect.Length > 0 AndAlso Me.myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			' The setter writes one of the two canonical constants.
			If True = value Then
				myServerReconnect = ServerReconnect_Interval
			Else
				myServerReconnect = ServerReconnect_NonInterval
			End If
		End Set
	End Property

#End Region
End Class

''' <summary>
''' A separate type with the same fields, defaults and comparison rules as
''' CPrintEasyAuthServerSetting. A change made to one is not carried to the other.
''' </summary>
Public Class CPrintEasyAuthAlternativeServerSetting
#Region "Const"
	'On Off識別
	Public Const COMMON_ON As String = "On"
	Public Const COMMON_OFF As String = "Off"
	'Authentication Method
	Public Const AuthenticationMethod_Simple As String = "Simple"
	''' <summary>
	''' Allowed AuthenticationMethod strings. As in the main server type, nothing here enforces
	''' them.
	''' </summary>
	Public Const AuthenticationMethod_DigestMd5 As String = "DigestMd5"
	Public Const AuthenticationMethod_GssSpnego As String = "GssSpnego"
	Public Const AuthenticationMethod_Ntlmv1 As String = "Ntlmv1"
	Public Const AuthenticationMethod_Ntlmv2 As String = "Ntlmv2"
	'検索範囲
	Public Const SubTree As String = "EntireTree"
	Public Const OneLevel As String = "OneHierarchy"
#End Region

#Region "Member"
	'タイムアウト
	Private myTimeOut As String
	'ローカルサーバーアドレス
	Private myServerAddress As String
	'検索起点1
	Private mySearchBase As String
	'検索範囲
	Private mySearchRange As String
	'検索起点2
	Private mySearchBase2 As String
	'検索範囲
	Private mySearchRange2 As String
	'検索起点3
	Private mySearchBase3 As String
	'検索範囲
	Private mySearchRange3 As String
	'検索属性
	Private mySearchAttribute As String
	'SSL
	Private mySslOn As String
	'検証強度
	Private myVerificationStrength As CVerificationStrength
	'ポート
	Private myPortNo As String
	'SSLポート
	Private mySslPortNo As String
	'認証方式
	Private myAuthenticationMethod As String
	'User Authentication
	Private myLdapUser As CLdapUser
	'参照
	Private myReferral As String
	'同期サーバー
	Private mySynchronizedServer As String
#End Region

#Region "Property"
	'タイムアウト
	Public Property TimeOut() As String
		Get
			Return Me.myTimeOut
		End Get
		Set(ByVal Value As String)
			Me.myTimeOut = Value
		End Set
	End Property

	'ローカルサーバーアドレス
	Public Property ServerAddress() As String
		Get
			Return Me.myServerAddress
		End Get
		Set(ByVal Value As String)
			Me.myServerAddress = Value
		End Set
	End Property

	'検索起点1
	Public Property SearchBase() As String
		Get
			Return Me.mySearchBase
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange() As String
		Get
			Return Me.mySearchRange
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange = Value
		End Set
	End Property

	'検索起点2
	Public Property SearchBase2() As String
		Get
			Return Me.mySearchBase2
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase2 = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange2() As String
		Get
			Return Me.mySearchRange2
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange2 = Value
		End Set
	End Property

	'検索起点3
	Public Property SearchBase3() As String
		Get
			Return Me.mySearchBase3
		End Get
		Set(ByVal Value As String)
			Me.mySearchBase3 = Value
		End Set
	End Property

	'検索範囲
	Public Property SearchRange3() As String
		Get
			Return Me.mySearchRange3
		End Get
		Set(ByVal Value As String)
			Me.mySearchRange3 = Value
		End Set
	End Property

	'検索属性
	Public Property SearchAttribute() As String
		Get
			Return Me.mySearchAttribute
		End Get
		Set(ByVal Value As String)
			Me.mySearchAttribute = Value
		End Set
	End Property

	'SSL
	Public Property SslOn() As String
		Get
			Return Me.mySslOn
		End Get
		Set(ByVal Value As String)
			Me.mySslOn = Value
		End Set
	End Property

	'検証強度
	Public Property VerificationStrength() As CVerificationStrength
		Get
			Return Me.myVerificationStrength
		End Get
		Set(value As CVerificationStrength)
			Me.myVerificationStrength = value
		End Set
	End Property

	'ポート
	Public Property PortNo() As String
		Get
			Return Me.myPortNo
		End Get
		Set(ByVal Value As String)
			Me.myPortNo = Value
		End Set
	End Property

	'SSLポート
	Public Property SslPortNo() As String
		Get
			Return Me.mySslPortNo
		End Get
		Set(ByVal Value As String)
			Me.mySslPortNo = Value
		End Set
	End Property

	'認証方式
	Public Property AuthenticationMethod() As String
		Get
			Return Me.myAuthenticationMethod
		End Get
		Set(ByVal Value As String)
			Me.myAuthenticationMethod = Value
		End Set
	End Property

	'User Authentication
	Public Property LdapUser() As CLdapUser
		Get
			Return Me.myLdapUser
		End Get
		Set(ByVal Value As CLdapUser)
			Me.myLdapUser = Value
		End Set
	End Property
	'Reference
	Public Property Referral() As String
		Get
			Return Me.myReferral
		End Get
		Set(ByVal Value As String)
			Me.myReferral = Value
		End Set
	End Property

	'同期サーバー
	Public Property SynchronizedServer() As String
		Get
			Return Me.mySynchronizedServer
		End Get
		Set(ByVal Value As String)
			Me.mySynchronizedServer = Value
		End Set
	End Property

#End Region

#Region "Constructor"

    Public Sub New()
        myTimeOut = "60"
        myServerAddress = "0.0.0.0"
        mySearchBase = ""
        mySearchRange = SubTree
        mySearchBase2 = ""
        mySearchRange2 = SubTree
        mySearchBase3 = ""
        mySearchRange3 = SubTree
        mySearchAttribute = "uid"
        mySslOn = COMMON_OFF
        myVerificationStrength = New CVerificationStrength
        myPortNo = "389"
        mySslPortNo = "636"
        myAuthenticationMethod = AuthenticationMethod_Simple
        myLdapUser = New CLdapUser
        myReferral = COMMON_ON
        mySynchronizedServer = "0"
    End Sub


#End Region

#Region "Method"
	''' <summary>
	''' Strings are assigned directly; VerificationStrength and LdapUser are deep-copied and must
	''' not be Nothing.
	''' </summary>
	Public Function Copy() As CPrintEasyAuthAlternativeServerSetting
		Dim objNew As New CPrintEasyAuthAlternativeServerSetting

		With objNew
			.TimeOut = Me.TimeOut
			.ServerAddress = Me.ServerAddress
			.SearchBase = Me.SearchBase
			.SearchRange = Me.SearchRange
			.SearchBase2 = Me.SearchBase2
			.SearchRange2 = Me.SearchRange2
			.SearchBase3 = Me.SearchBase3
			.SearchRange3 = Me.SearchRange3
			.SearchAttribute = Me.SearchAttribute
			.SslOn = Me.SslOn
			.VerificationStrength = Me.VerificationStrength.Copy
			.PortNo = Me.PortNo
			.SslPortNo = Me.SslPortNo
			.AuthenticationMethod = Me.AuthenticationMethod
			.Referral = Me.Referral
			.LdapUser = Me.LdapUser.Copy
			.SynchronizedServer = Me.SynchronizedServer
		End With
		Return objNew
	End Function

	''' <summary>
	''' objInfo must not be Nothing. The first field that differs returns False.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CPrintEasyAuthAlternativeServerSetting) As Boolean

		' As in the main server type, SslPortNo counts only when this instance has SSL on, and
		' each search range counts only when its base is non-empty.
		With objInfo
			'タイムアウト
			If Me.TimeOut.Equals(.TimeOut) = False Then Return False
			'ローカルサーバーアドレス
			If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
			'検索起点1
			If Me.SearchBase.Equals(.SearchBase) = False Then Return False
			'検索範囲
			If Me.SearchRange.Equals(.SearchRange) = False Then
				' The first range is ignored when both first search bases are empty. Example: ""
				' and "" with "EntireTree" versus "OneHierarchy" passes.
				If (Not String.IsNullOrEmpty(.SearchBase) OrElse Not String.IsNullOrEmpty(Me.SearchBase)) Then
					Return False
				End If
			End If
			'検索起点2
			If Me.SearchBase2.Equals(.SearchBase2) = False Then Return False
			'検索範囲
			If Me.SearchRange2.Equals(.SearchRange2) = False Then
				' The same empty-base exemption for the second pair.
				If (Not String.IsNullOrEmpty(.SearchBase2) OrElse Not String.IsNullOrEmpty(Me.SearchBase2)) Then
					Return False
				End If
			End If
			'検索起点3
			If Me.SearchBase3.Equals(.SearchBase3) = False Then Return False
			'検索範囲
			If Me.SearchRange3.Equals(.SearchRange3) = False Then
				' The same empty-base exemption for the third pair.
				If (Not String.IsNullOrEmpty(.SearchBase3) OrElse Not String.IsNullOrEmpty(Me.SearchBase3)) Then
					Return False
				End If
			End If
			'検索属性
			If Me.SearchAttribute.Equals(.SearchAttribute) = False Then Return False
			'SSL
			If Me.SslOn.Equals(.SslOn) = False Then Return False
			'検証強度
			If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
			'ポート
			If Me.PortNo.Equals(.PortNo) = False Then Return False
			'SSLポート
			If IsSslOn AndAlso Me.SslPortNo.Equals(.SslPortNo) = False Then Return False
			'認証方式
			If Me.AuthenticationMethod.Equals(.AuthenticationMethod) = False Then Return False
			'Reference
			If Me.Referral.Equals(.Referral) = False Then Return False
			'User Authentication
			If Me.LdapUser.Equals(.LdapUser) = False Then Return False
			'同期サーバー
			If Me.SynchronizedServer.Equals(.SynchronizedServer) = False Then Return False
		End With

		Return True
	End Function


#End Region

#Region "Property"
	''' <summary>
	''' Rewrites an empty SslOn to "Off" on read, then matches "On" case-sensitively.
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsSslOn() As Boolean
		Get
			If String.IsNullOrEmpty(mySslOn) Then
				mySslOn = COMMON_OFF
			End If
			If Me.mySslOn.Equals(COMMON_ON) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If True = value Then
				mySslOn = COMMON_ON
			Else
				mySslOn = COMMON_OFF
			End If
		End Set

	End Property

	''' <summary>
	''' Rewrites an empty Referral to "Off" on read, then matches "On" case-sensitively. The
	''' constructor's default is "On".
	''' </summary>
	<System.Xml.Serialization.XmlIgnore()> _
	Public Property IsReferral() As Boolean
		Get
			If String.IsNullOrEmpty(myReferral) Then
				myReferral = COMMON_OFF
			End If
			If Me.myReferral.Equals(COMMON_ON) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			If True = value Then
				myReferral = COMMON_ON
			Else
				myReferral = COMMON_OFF
			End If
		End Set

	End Property
#End Region

End Class
#End Region

#Region "Search Attribute Auth"
''' <summary>
''' Account used for the attribute search: an On/Off flag plus user name and password strings. All
''' three are serialized and compared.
''' </summary>
Public Class CSearchAttributeAuth
#Region "Const"
	'On Off識別
	Private Const COMMON_ON As String = "On"
	''' <summary>
	''' Private, so callers set the canonical text only through IsEnable.
	''' </summary>
	Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Member"
	Private myEnable As String
	Private myUser As String
	Private myPassword As String
#End Region
#Region "Property"
	Public Property Enable() As String
		Get
			Return Me.myEnable
		End Get
		Set(ByVal Value As String)
			Me.myEnable = Value
		End Set
	End Property

	Public Property User() As String
		Get
			Return Me.myUser
		End Get
		Set(ByVal Value As String)
			Me.myUser = Value
		End Set
	End Property

	Public Property Password() As String
		Get
			Return Me.myPassword
		End Get
		Set(ByVal Value As String)
			Me.myPassword = Value
		End Set
	End Property
#End Region

#Region "Constructor"
	''' <summary>
	''' Empty strings rather than Nothing, so Equals can call .Equals on each field after
	''' construction.
	''' </summary>
	Public Sub New()
		Me.myEnable = COMMON_OFF
		Me.myUser = ""
		Me.myPassword = ""
	End Sub
#End Region

#Region "Method"
	''' <summary>
	''' All fields are immutable strings, so assigning them gives an independent copy.
	''' </summary>
	Public Function Copy() As CSearchAttributeAuth
		Dim objNew As New CSearchAttributeAuth

		With objNew
			.Enable = Me.Enable
			.User = Me.User
			.Password = Me.Password
		End With
		Return objNew
	End Function

	''' <summary>
	''' All three fields, including the password, must match exactly and case-sensitively. objInfo
	''' must not be Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CSearchAttributeAuth) As Boolean

		With objInfo
			If Me.Enable.Equals(.Enable) = False Then Return False
			If Me.User.Equals(.User) = False Then Return False
			If Me.Password.Equals(.Password) = False Then Return False
		End With

		Return True
	End Function
#End Region

#Region "Property"
	<System.Xml.Serialization.XmlIgnore()> _
Public Property IsEnable() As Boolean
		Get
			' Rewrites a Nothing or empty flag to "Off" on read, then compares case-insensitively,
			' so "on" reads True.
			If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
				Me.myEnable = COMMON_OFF
			End If
			If Me.myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then Return True Else Return False
		End Get
		Set(ByVal value As Boolean)
			' The setter writes the canonical text.
			If True = value Then
				Me.myEnable = COMMON_ON
			Else
				Me.myEnable = COMMON_OFF
			End If
		End Set
	End Property
#End Region
End Class
#End Region

#Region "Selection List"
''' <summary>
''' The XmlType namespace places this type's elements in that XML namespace when serialized.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
Public Class CSelectionData
#Region "Member"
	'ID
	Private myID As String
	'選択リスト名
	Private myName As String
#End Region

#Region "Property"
	'ID
	Public Property ID() As String
		Get
			Return Me.myID
		End Get
		Set(ByVal Value As String)
			Me.myID = Value
		End Set
	End Property

	'選択リスト名
	Public Property Name() As String
		Get
			Return Me.myName
		End Get
		Set(ByVal Value As String)
			Me.myName = Value
		End Set
	End Property
#End Region

#Region "Constructor"
	''' <summary>
	''' ID and Name start empty, so Equals never calls .Equals on Nothing for a new object.
	''' </summary>
	Public Sub New()
		Me.myID = ""
		Me.myName = ""
	End Sub
#End Region

#Region "Method"
	''' <summary>
	''' Both fields are strings, so the copy shares no mutable state with the original.
	''' </summary>
	Public Function Copy() As CSelectionData
		Dim objNew As New CSelectionData
		With objNew
			'ID
			.ID = Me.ID
			'選択リスト名
			.Name = Me.Name
		End With
		Return objNew

	End Function

	''' <summary>
	''' ID and Name are compared ordinally and case-sensitively. objInfo must not be Nothing.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean

		With objInfo
			'ID
			If Me.ID.Equals(.ID) = False Then Return False
			'選択リスト名
			If Me.Name.Equals(.Name) = False Then Return False
		End With

		Return True

	End Function
#End Region
End Class

''' <summary>
''' Typed wrapper over CollectionBase for CSelectionData entries. The item type is checked only at
''' compile time through these members.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
Public Class CSelectionList
	Inherits CollectionBase

	Public Default Property Item(ByVal index As Integer) As CSelectionData
		Get
			' The cast throws if the underlying list holds something other than a CSelectionData.
			Return CType(Me.List.Item(index), CSelectionData)
		End Get
		Set(ByVal Value As CSelectionData)
			Me.List.Item(index) = Value
		End Set
	End Property

	Public Function Add(ByVal value As CSelectionData) As Integer
		' Returns the zero-based position of the new entry.
		Return MyBase.List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As CSelectionData) As Integer
		' IList lookup uses Object.Equals, which CSelectionData's typed overload does not
		' override. IndexOf, Remove and Contains therefore find only the same instance, not an
		' entry with equal ID and Name.
		Return MyBase.List.IndexOf(value)
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
		MyBase.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CSelectionData)
		' Removes the first entry that is that very instance. It does nothing if the instance is
		' absent.
		MyBase.List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CSelectionData) As Boolean
		Return MyBase.List.Contains(value)
	End Function

#Region "Method"
	''' <summary>
	''' コピーメソッド
	''' </summary>
	''' <returns></returns>
	Public Function Copy() As CSelectionList
		' Deep copy: each entry is duplicated through CSelectionData.Copy and appended in the same
		' order.
		Dim objNew As New CSelectionList

		For i As Integer = 0 To Count - 1
			objNew.Add(Item(i).Copy)
		Next

		Return objNew
	End Function


	''' <summary>
	''' 比較メソッド
	''' </summary>
	''' <param name="objInfo"></param>
	''' <returns></returns>
	Public Overloads Function Equals(ByVal objInfo As CSelectionList) As Boolean

		' Nothing gives False rather than throwing, unlike the other Equals overloads.
		If objInfo Is Nothing Then Return False
		' Lists of different length are unequal before any entry is examined.
		If objInfo.Count <> Me.Count Then Return False

		' Comparison is by position, so the same entries in a different order are unequal.
		For i As Integer = 0 To Count - 1

			' The argument is typed CSelectionData, so this calls the ID/Name overload. A Nothing
			' entry in objInfo throws here.
			If objInfo.Item(i).Equals(Item(i)) = False Then Return False

		Next

		Return True

	End Function
#End Region
End Class
#End Region

End Namespace
