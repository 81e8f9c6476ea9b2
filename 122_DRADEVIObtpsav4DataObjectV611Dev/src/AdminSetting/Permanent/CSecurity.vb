' Holds the persisted security settings, nearly all as strings, together with Parameter objects
' for the HDD overwrite, inspection log, hold-box job, touch-and-print and box-document settings.
' The constructor gives every member a non-Nothing default, which Copy and Equals depend on
' because both call straight into each member, SimpleSecurityEnable included. On/off settings are
' stored as the text On or Off and exposed through Is... Boolean properties marked XmlIgnore, so
' only the strings reach the XML form; most of those getters also turn an empty or missing value
' into Off in the field itself. PasswordAgreement and HddEncipher instead hold Boolean text read
' through CBool.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
	Public Class CSecurity

		''' <summary>
		''' Settings are kept as strings so the XML form carries their text directly; the Boolean
		''' views further down are worked out from these fields on each read.
		''' </summary>
		Private mySecurityLevel As String
		Private myHddPassword As String
		Private myHddOverwriteErase As String
		''' <summary>
		''' Child setting objects are created in the constructor and owned by this instance; Copy
		''' takes each through its own Copy and Equals through its own Equals.
		''' </summary>
		Private myHddTemporaryOverwrite As Parameter.CHddTemporaryOverwrite
		Private myHddOverwrite As Parameter.CHddOverwrite
		Private myAdminSettingLevel As String
		''' <summary>
		''' Holds a Boolean as text, True or False, because IsPasswordAgreement converts it with
		''' CBool; text CBool cannot parse, including an empty string, makes that call throw
		''' InvalidCastException.
		''' </summary>
		Private myPasswordAgreement As String
		Private myMinPasswordLength As String
		''' <summary>
		''' Same Boolean-as-text convention as myPasswordAgreement, written and read by
		''' IsHddEncipher.
		''' </summary>
		Private myHddEncipher As String
		Private myPrivateInfoDisplay As String
		Private myCommunicationHistoryDisplay As String
		Private myInspectLog As Parameter.CInspectLog
		Private myHoldBoxJob As Parameter.CHoldBoxJob
		Private mySslCertificate As String
		Private myDeleteTouchAndPrint As Parameter.CDeleteTouchAndPrint
		Private myDeleteAuthAndPrint As String
		Private myDeleteBoxDocument As Parameter.CDeleteBoxDocument
		Private myBoxCreatePermission As String
		Private mySecurePrintLimited As String
		Private myCopyGuardEnable As String
		Private myPasswordCopyEnable As String
		''' <summary>
		''' Starts from a fixed non-empty default set in the constructor, not from an empty string.
		''' </summary>
		Private myHddLogEncipherPassword As String
		Private myLogTakingOutPermission As String
		Private myFipsModeEnable As String
		Private mySendOperatorLog As String
		Private myPkiMode As String
		Private myImageLogSendMode As String
		Private myDeleteGenFormatInterval As String
		''' <summary>
		''' Defaults to COMMON_OFF; this class gives it no Boolean view, so callers test the text
		''' themselves.
		''' </summary>
		Private mySimpleSecurityEnable As String

		''' <summary>
		''' Only SecurityLevel_None is tested in this class: IsSerurityLevelHigh treats every other
		''' value, including High, empty and Nothing, as high.
		''' </summary>
		Public Const SecurityLevel_None As String = "None"
		Public Const SecurityLevel_High As String = "High"

		''' <summary>
		''' The constructor starts AdminSettingLevel at AdminSettingLevel_None; nothing in this
		''' class reads the other two values.
		''' </summary>
		Public Const AdminSettingLevel_None As String = "None"
		Public Const AdminSettingLevel_Level1 As String = "Level1"
		Public Const AdminSettingLevel_Level12 As String = "Level12"

		''' <summary>
		''' Same text as COMMON_ON and COMMON_OFF; IsSslCertificate writes these two values.
		''' </summary>
		Public Const SslCertificate_ON As String = "On"
		Public Const SslCertificate_OFF As String = "Off"

		''' <summary>
		''' Mode strings for HddOverwriteErase, which starts at Mode1; the property setter accepts
		''' any string, so these values are not enforced here.
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
		Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
		Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
		Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
		Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
		Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
		Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
		Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

		''' <summary>
		''' DeleteAuthAndPrint starts empty, which equals neither of these values.
		''' </summary>
		Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
		Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

		''' <summary>
		''' Written by the on/off Boolean properties; every comparison with them is case-sensitive,
		''' so on or ON reads as off.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' Only Type2 is tested, by IsImageLogSendModeType2; the constructor default Off matches
		''' neither type.
		''' </summary>
		Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
		Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

		''' <summary>
		''' DeleteGenFormatInterval starts as Off, which is none of these interval values.
		''' </summary>
		Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
		Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
		Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
		Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
		Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

		''' <summary>
		''' セキュリティレベル
		''' </summary>
		Public Property SecurityLevel() As String
			Get
				Return mySecurityLevel
			End Get
			Set(ByVal Value As String)
				mySecurityLevel = Value
			End Set
		End Property

		''' <summary>
		''' HDDのパスワード
		''' </summary>
		Public Property HddPassword() As String
			Get
				Return myHddPassword
			End Get
			Set(ByVal Value As String)
				myHddPassword = Value
			End Set
		End Property

		''' <summary>
		''' HDD作業域セキュリティ消去モード
		''' </summary>
		Public Property HddOverwriteErase() As String
			Get
				Return myHddOverwriteErase
			End Get
			Set(ByVal Value As String)
				myHddOverwriteErase = Value
			End Set
		End Property

		''' <summary>
		''' HDD作業域セキュリティ消去（一時ジョブ）
		''' </summary>
		Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
			Get
				Return myHddTemporaryOverwrite
			End Get
			Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
				myHddTemporaryOverwrite = Value
			End Set
		End Property

		''' <summary>
		''' HDDセキュリティ消去
		''' </summary>
		Public Property HddOverwrite() As Parameter.CHddOverwrite
			Get
				Return myHddOverwrite
			End Get
			Set(ByVal Value As Parameter.CHddOverwrite)
				myHddOverwrite = Value
			End Set
		End Property

		''' <summary>
		''' 管理者設定項目表示範囲
		''' </summary>
		Public Property AdminSettingLevel() As String
			Get
				Return myAdminSettingLevel
			End Get
			Set(ByVal Value As String)
				myAdminSettingLevel = Value
			End Set
		End Property

		''' <summary>
		''' パスワードを機器本体に同意しないか
		''' </summary>
		Public Property PasswordAgreement() As String
			Get
				' Raw text of the flag; IsPasswordAgreement gives its Boolean meaning through
				' CBool.
				Return myPasswordAgreement
			End Get
			Set(ByVal Value As String)
				myPasswordAgreement = Value
			End Set
		End Property

		''' <summary>
		''' パスワード最小桁数
		''' </summary>
		Public Property MinPasswordLength() As String
			Get
				Return myMinPasswordLength
			End Get
			Set(ByVal Value As String)
				myMinPasswordLength = Value
			End Set
		End Property

		''' <summary>
		''' HDD暗号化を実施するか
		''' </summary>
		Public Property HddEncipher() As String
			Get
				Return myHddEncipher
			End Get
			Set(ByVal Value As String)
				myHddEncipher = Value
			End Set
		End Property

		''' <summary>
		''' 個人情報テーブル表示非表示
		''' </summary>
		Public Property PrivateInfoDisplay() As String
			Get
				Return myPrivateInfoDisplay
			End Get
			Set(ByVal Value As String)
				myPrivateInfoDisplay = Value
			End Set
		End Property

		''' <summary>
		''' 通信履歴表示非表示
		''' </summary>
		Public Property CommunicationHistoryDisplay() As String
			Get
				Return myCommunicationHistoryDisplay
			End Get
			Set(ByVal Value As String)
				myCommunicationHistoryDisplay = Value
			End Set
		End Property

		''' <summary>
		''' 検査ログ
		''' </summary>
		Public Property InspectLog() As Parameter.CInspectLog
			Get
				Return myInspectLog
			End Get
			Set(ByVal Value As Parameter.CInspectLog)
				myInspectLog = Value
			End Set
		End Property

		''' <summary>
		''' 一時ジョブ保存
		''' </summary>
		Public Property HoldBoxJob() As Parameter.CHoldBoxJob
			Get
				Return myHoldBoxJob
			End Get
			Set(ByVal Value As Parameter.CHoldBoxJob)
				myHoldBoxJob = Value
			End Set
		End Property

		''' <summary>
		''' SSL
		''' </summary>
		Public Property SslCertificate() As String
			Get
				Return mySslCertificate
			End Get
			Set(ByVal Value As String)
				mySslCertificate = Value
			End Set
		End Property

		''' <summary>
		''' Authentication and print
		''' </summary>
		Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
			Get
				Return myDeleteTouchAndPrint
			End Get
			Set(ByVal Value As Parameter.CDeleteTouchAndPrint)
				myDeleteTouchAndPrint = Value
			End Set
		End Property

		''' <summary>
		''' Delete Authentication and print
		''' </summary>
		Public Property DeleteAuthAndPrint() As String
			Get
				Return myDeleteAuthAndPrint
			End Get
			Set(ByVal Value As String)
				myDeleteAuthAndPrint = Value
			End Set
		End Property

		''' <summary>
		''' Delete Document in Box that not stay
		''' </summary>
		Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
			Get
				Return myDeleteBoxDocument
			End Get
			Set(ByVal Value As Parameter.CDeleteBoxDocument)
				myDeleteBoxDocument = Value
			End Set
		End Property

		''' <summary>
		''' Box Create Permission
		''' </summary>
		Public Property BoxCreatePermission() As String
			Get
				Return myBoxCreatePermission
			End Get
			Set(ByVal Value As String)
				myBoxCreatePermission = Value
			End Set
		End Property

		''' <summary>
		''' Limited Secure Print
		''' </summary>
		Public Property SecurePrintLimited() As String
			Get
				Return mySecurePrintLimited
			End Get
			Set(ByVal Value As String)
				mySecurePrintLimited = Value
			End Set
		End Property

		''' <summary>
		''' Copy Guard
		''' </summary>
		Public Property CopyGuardEnable() As String
			Get
				Return myCopyGuardEnable
			End Get
			Set(ByVal Value As String)
				myCopyGuardEnable = Value
			End Set
		End Property

		''' <summary>
		''' Password Copy
		''' </summary>
		Public Property PasswordCopyEnable() As String
			Get
				Return myPasswordCopyEnable
			End Get
			Set(ByVal Value As String)
				myPasswordCopyEnable = Value
			End Set
		End Property

		''' <summary>
		''' Plain text with a fixed non-empty default from the constructor; Copy and Equals handle
		''' it like the other string members.
		''' </summary>
		Public Property HddLogEncipherPassword() As String
			Get
				Return myHddLogEncipherPassword
			End Get
			Set(ByVal Value As String)
				myHddLogEncipherPassword = Value
			End Set
		End Property

		''' <summary>
		''' Raw On/Off text behind IsLogTakingOutPermission, whose getter also turns an empty value
		''' into Off.
		''' </summary>
		Public Property LogTakingOutPermission() As String
			Get
				Return myLogTakingOutPermission
			End Get
			Set(ByVal Value As String)
				myLogTakingOutPermission = Value
			End Set
		End Property

		''' <summary>
		''' FIPS MODE
		''' </summary>
		Public Property FipsModeEnable() As String
			Get
				Return myFipsModeEnable
			End Get
			Set(ByVal Value As String)
				myFipsModeEnable = Value
			End Set
		End Property

		''' <summary>
		''' Send Operator log
		''' </summary>
		Public Property SendOperatorLog() As String
			Get
				Return mySendOperatorLog
			End Get
			Set(ByVal Value As String)
				mySendOperatorLog = Value
			End Set
		End Property

		''' <summary>
		''' Raw On/Off text behind IsPkiMode.
		''' </summary>
		Public Property PkiMode() As String
			Get
				Return myPkiMode
			End Get
			Set(ByVal Value As String)
				myPkiMode = Value
			End Set
		End Property

		''' <summary>
		''' Starts as Off but is tested only against IMAGELOGSENDMODE_TYPE2, so any value other than
		''' exactly Type2 reads as not Type2.
		''' </summary>
		Public Property ImageLogSendMode() As String
			Get
				Return myImageLogSendMode
			End Get
			Set(ByVal Value As String)
				myImageLogSendMode = Value
			End Set
		End Property

		''' <summary>
		''' Raw text, copied by Copy and compared case-sensitively by Equals like the other string
		''' members.
		''' </summary>
		Public Property SimpleSecurityEnable() As String
			Get
				Return mySimpleSecurityEnable
			End Get
			Set(ByVal Value As String)
				mySimpleSecurityEnable = Value
			End Set
		End Property

		''' <summary>
		''' Stored and compared only as text; this class never turns it into a number of days.
		''' </summary>
		Public Property DeleteGenFormatInterval() As String
			Get
				Return myDeleteGenFormatInterval
			End Get
			Set(ByVal Value As String)
				myDeleteGenFormatInterval = Value
			End Set
		End Property

		''' <summary>
		''' Gives every member a non-Nothing value so Copy and Equals can call into each one;
		''' XmlSerializer also needs this parameterless constructor, and any element missing from
		''' the XML keeps the default set here.
		''' </summary>
		Public Sub New()
			Me.mySecurityLevel = SecurityLevel_None
			Me.myHddPassword = ""
			Me.myHddOverwriteErase = HDDOVERWRITEERASE_MODE1
			Me.myHddTemporaryOverwrite = New Parameter.CHddTemporaryOverwrite
			Me.myHddOverwrite = New Parameter.CHddOverwrite

			Me.myAdminSettingLevel = AdminSettingLevel_None
			' Assigning a Boolean to a String field converts it to the text False under Option
			' Strict Off, which CBool in IsPasswordAgreement reads back as False.
			Me.myPasswordAgreement = False
			' Kept as text; nothing here parses it, so callers needing a number must convert it.
			Me.myMinPasswordLength = "8"
			Me.myHddEncipher = False
			Me.myPrivateInfoDisplay = ""
			Me.myCommunicationHistoryDisplay = ""
			Me.myInspectLog = New Parameter.CInspectLog
			Me.myHoldBoxJob = New Parameter.CHoldBoxJob

			' Goes through the property setter, which only assigns the field, so the effect is the
			' same as setting mySslCertificate.
			Me.SslCertificate = SslCertificate_OFF

			Me.myDeleteTouchAndPrint = New Parameter.CDeleteTouchAndPrint

			Me.myDeleteAuthAndPrint = ""

			Me.myDeleteBoxDocument = New Parameter.CDeleteBoxDocument

			Me.myBoxCreatePermission = ""
			Me.mySecurePrintLimited = ""
			Me.myCopyGuardEnable = ""
			Me.myPasswordCopyEnable = ""
			Me.myHddLogEncipherPassword = "1234567890ABCEFGHIJK"
			' The literal Off equals COMMON_OFF, so the matching Is... getters read these defaults
			' as False without rewriting them.
			Me.myLogTakingOutPermission = "Off"
			Me.myFipsModeEnable = "Off"
			Me.mySendOperatorLog = "Off"
			Me.myPkiMode = "Off"
			Me.myImageLogSendMode = "Off"
			Me.myDeleteGenFormatInterval = "Off"
			' COMMON_OFF has the same text as the Off literals above.
			Me.mySimpleSecurityEnable = COMMON_OFF
		End Sub

		''' <summary>
		''' Returns a new object with every value taken from this one. HddOverwrite,
		''' HddTemporaryOverwrite, InspectLog, HoldBoxJob and DeleteTouchAndPrint are copied
		''' through their own Copy methods, so they must not be Nothing or a NullReferenceException
		''' is thrown. Strings are immutable, so sharing them is harmless.
		''' </summary>
		Public Function Copy() As CSecurity
			' New CSecurity runs the constructor, so the copy briefly holds fresh default child
			' objects that the assignments below replace.
			Dim obj As New CSecurity
			With obj
				.SecurityLevel = Me.SecurityLevel
				.HddPassword = Me.HddPassword

				.HddOverwriteErase = Me.HddOverwriteErase
				.HddOverwrite = Me.HddOverwrite.Copy()
				.HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
				.AdminSettingLevel = Me.AdminSettingLevel
				.PasswordAgreement = Me.PasswordAgreement
				.MinPasswordLength = Me.MinPasswordLength
				.HddEncipher = Me.HddEncipher
				.PrivateInfoDisplay = Me.PrivateInfoDisplay
				.CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
				.InspectLog = Me.InspectLog.Copy
				.HoldBoxJob = Me.HoldBoxJob.Copy
				.SslCertificate = Me.SslCertificate
				.DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy
				.DeleteAuthAndPrint = Me.DeleteAuthAndPrint
				' DeleteBoxDocument is likewise taken through its own Copy, so it must not be
				' Nothing either.
				.DeleteBoxDocument = Me.DeleteBoxDocument.Copy
				.BoxCreatePermission = Me.BoxCreatePermission
				.SecurePrintLimited = Me.SecurePrintLimited
				.CopyGuardEnable = Me.CopyGuardEnable
				.PasswordCopyEnable = Me.PasswordCopyEnable
				.HddLogEncipherPassword = Me.HddLogEncipherPassword
				.LogTakingOutPermission = Me.LogTakingOutPermission
				.FipsModeEnable = Me.FipsModeEnable
				.SendOperatorLog = Me.SendOperatorLog
				.PkiMode = Me.PkiMode
				.ImageLogSendMode = Me.ImageLogSendMode
				.DeleteGenFormatInterval = Me.DeleteGenFormatInterval
				.SimpleSecurityEnable = Me.SimpleSecurityEnable

			End With
			Return obj
		End Function


		''' <summary>
		''' Compares every member in turn and returns False at the first difference; objInfo must
		''' not be Nothing, and neither may any member of this instance, because each test calls
		''' Equals on Me's value. The parameter is CSecurity, so code holding the object as Object
		''' gets reference equality instead.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSecurity) As Boolean
			With objInfo
				' String.Equals here is ordinal and case-sensitive.
				If Not Me.SecurityLevel.Equals(.SecurityLevel) Then Return False
				If Not Me.HddPassword.Equals(.HddPassword) Then Return False

				If Not Me.HddOverwriteErase.Equals(.HddOverwriteErase) Then Return False
				If Not Me.HddTemporaryOverwrite.Equals(.HddTemporaryOverwrite) Then Return False
				If Not Me.HddOverwrite.Equals(.HddOverwrite) Then Return False
				If Not Me.AdminSettingLevel.Equals(.AdminSettingLevel) Then Return False
				' Compared as text, so True and true count as different even though CBool reads
				' both as True.
				If Not Me.PasswordAgreement.Equals(.PasswordAgreement) Then Return False
				If Not Me.MinPasswordLength.Equals(.MinPasswordLength) Then Return False
				If Not Me.HddEncipher.Equals(.HddEncipher) Then Return False
				If Not Me.PrivateInfoDisplay.Equals(.PrivateInfoDisplay) Then Return False
				If Not Me.CommunicationHistoryDisplay.Equals(.CommunicationHistoryDisplay) Then Return False
				' Child objects are compared with their own Equals, so their notion of equality
				' decides the result.
				If Not Me.InspectLog.Equals(.InspectLog) Then Return False
				If Not Me.HoldBoxJob.Equals(.HoldBoxJob) Then Return False
				If Not Me.SslCertificate.Equals(.SslCertificate) Then Return False
				If Not Me.DeleteTouchAndPrint.Equals(.DeleteTouchAndPrint) Then Return False
				If Not Me.DeleteAuthAndPrint.Equals(.DeleteAuthAndPrint) Then Return False
				If Not Me.DeleteBoxDocument.Equals(.DeleteBoxDocument) Then Return False
				If Not Me.BoxCreatePermission.Equals(.BoxCreatePermission) Then Return False
				If Not Me.SecurePrintLimited.Equals(.SecurePrintLimited) Then Return False
				If Not Me.CopyGuardEnable.Equals(.CopyGuardEnable) Then Return False
				If Not Me.PasswordCopyEnable.Equals(.PasswordCopyEnable) Then Return False
				If Not Me.HddLogEncipherPassword.Equals(.HddLogEncipherPassword) Then Return False
				If Not Me.LogTakingOutPermission.Equals(.LogTakingOutPermission) Then Return False
				If Not Me.FipsModeEnable.Equals(.FipsModeEnable) Then Return False
				If Not Me.SendOperatorLog.Equals(.SendOperatorLog) Then Return False
				If Not Me.PkiMode.Equals(.PkiMode) Then Return False
				If Not Me.ImageLogSendMode.Equals(.ImageLogSendMode) Then Return False
				If Not Me.DeleteGenFormatInterval.Equals(.DeleteGenFormatInterval) Then Return False
				If Not Me.SimpleSecurityEnable.Equals(.SimpleSecurityEnable) Then Return False
			End With

			Return True
		End Function


		''' <summary>
		''' Returns False only when the field is exactly None; High, any other text, an empty string
		''' or Nothing all give True, and calling Equals on the constant keeps Nothing from
		''' throwing.
		''' </summary>
		Public Function IsSerurityLevelHigh() As Boolean
			If SecurityLevel_None.Equals(Me.mySecurityLevel) Then
				Return False
			Else
				Return True
			End If
		End Function


		''' <summary>
		''' CBool accepts True or False in any letter case and numeric text, for example 0 gives
		''' False and 2 gives True; other text, including an empty string, throws
		''' InvalidCastException.
		''' </summary>
		Public Function IsPasswordAgreement() As Boolean
			Return CBool(Me.myPasswordAgreement)
		End Function


		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML; HddEncipher carries the stored text.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsHddEncipher() As Boolean
			Get
				Return CBool(Me.myHddEncipher)
			End Get
			Set(ByVal Value As Boolean)
				' CStr of a Boolean yields True or False, the same text the constructor's default
				' produces, so the getter can read it back.
				Me.myHddEncipher = CStr(Value)
			End Set
		End Property


		''' <summary>
		''' Excluded from XML like the other Is... views; only SslCertificate is persisted.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSslCertificate() As Boolean
			Get
				' The VB = operator treats Nothing as an empty string, so a missing value reads as
				' False instead of throwing; this getter does not rewrite the field.
				If Me.mySslCertificate = SslCertificate_ON Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.mySslCertificate = SslCertificate_ON
				Else
					Me.mySslCertificate = SslCertificate_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Reading this property can change state: an empty or Nothing field becomes Off before the
		''' test, so after the first read BoxCreatePermission returns Off, and Equals against an
		''' untouched instance still holding an empty string gives False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsBoxCreatePermission() As Boolean
			Get
				If Me.myBoxCreatePermission Is Nothing OrElse Me.myBoxCreatePermission.Length = 0 Then
					Me.myBoxCreatePermission = COMMON_OFF
				End If

				If Me.myBoxCreatePermission.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myBoxCreatePermission = COMMON_ON
				Else
					Me.myBoxCreatePermission = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same read, normalize, compare pattern as IsBoxCreatePermission: empty becomes Off in the
		''' field, then only exact On yields True.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSecurePrintLimited() As Boolean
			Get
				If Me.mySecurePrintLimited Is Nothing OrElse Me.mySecurePrintLimited.Length = 0 Then
					Me.mySecurePrintLimited = COMMON_OFF
				End If

				If Me.mySecurePrintLimited.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.mySecurePrintLimited = COMMON_ON
				Else
					Me.mySecurePrintLimited = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same pattern; for example a stored value of on in lower case reads as False and is left
		''' unchanged.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsCopyGuardEnable() As Boolean
			Get
				If Me.myCopyGuardEnable Is Nothing OrElse Me.myCopyGuardEnable.Length = 0 Then
					Me.myCopyGuardEnable = COMMON_OFF
				End If

				If Me.myCopyGuardEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myCopyGuardEnable = COMMON_ON
				Else
					Me.myCopyGuardEnable = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same pattern for the password-copy flag; the setter writes only On or Off.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPasswordCopyEnable() As Boolean
			Get
				If Me.myPasswordCopyEnable Is Nothing OrElse Me.myPasswordCopyEnable.Length = 0 Then
					Me.myPasswordCopyEnable = COMMON_OFF
				End If

				If Me.myPasswordCopyEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myPasswordCopyEnable = COMMON_ON
				Else
					Me.myPasswordCopyEnable = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' String.IsNullOrEmpty makes the same Nothing-or-empty test as the explicit checks in the
		''' getters above.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsLogTakingOutPermission() As Boolean
			Get
				If String.IsNullOrEmpty(Me.myLogTakingOutPermission) Then
					Me.myLogTakingOutPermission = COMMON_OFF
				End If

				If Me.myLogTakingOutPermission.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myLogTakingOutPermission = COMMON_ON
				Else
					Me.myLogTakingOutPermission = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same normalize-then-compare pattern; the default Off is already normalized, so the first
		''' read changes nothing.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsFipsModeEnable() As Boolean
			Get
				If String.IsNullOrEmpty(Me.myFipsModeEnable) Then
					Me.myFipsModeEnable = COMMON_OFF
				End If

				If Me.myFipsModeEnable.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myFipsModeEnable = COMMON_ON
				Else
					Me.myFipsModeEnable = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same pattern for the operator-log flag.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSendOperatorLog() As Boolean
			Get
				If String.IsNullOrEmpty(Me.mySendOperatorLog) Then
					Me.mySendOperatorLog = COMMON_OFF
				End If

				If Me.mySendOperatorLog.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.mySendOperatorLog = COMMON_ON
				Else
					Me.mySendOperatorLog = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Same pattern for PkiMode.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPkiMode() As Boolean
			Get
				If String.IsNullOrEmpty(Me.myPkiMode) Then
					Me.myPkiMode = COMMON_OFF
				End If

				If Me.myPkiMode.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					Me.myPkiMode = COMMON_ON
				Else
					Me.myPkiMode = COMMON_OFF
				End If
			End Set
		End Property


		''' <summary>
		''' Read-only, so there is no Boolean way to set the mode; assign ImageLogSendMode directly.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public ReadOnly Property IsImageLogSendModeType2() As Boolean
			Get
				' Calling Equals on the constant means Nothing in the field gives False rather
				' than a NullReferenceException; Type1, Off and empty also give False.
				If IMAGELOGSENDMODE_TYPE2.Equals(Me.myImageLogSendMode) Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property
	End Class

End Namespace
