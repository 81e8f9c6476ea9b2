' Holds the device security settings, mostly as strings whose defaults come from the constants
' declared in the class, plus several nested Parameter objects. It also offers copy, comparison
' and Boolean views of the On/Off-style values. Copy and Equals each walk every stored property,
' and the nested objects go through their own Copy and Equals. The Is… properties are marked
' XmlIgnore, so XML serialization writes only the string forms. Most of their getters rewrite an
' empty or Nothing field to "Off" before comparing with "On", which changes the stored string and
' can change what Equals returns.
Namespace AdminSetting.Permanent
	''' <summary>
	''' セキュリティ設定クラス
	''' </summary>
	Public Class CSecurity
		''' <summary>
		''' セキュリティレベル:None設定
		''' </summary>
		Public Const SecurityLevel_None As String = "None"
		''' <summary>
		''' セキュリティレベル:High設定
		''' </summary>
		Public Const SecurityLevel_High As String = "High"

		''' <summary>
		''' 管理者設定の変更レベル:None設定
		''' </summary>
		Public Const AdminSettingLevel_None As String = "None"
		''' <summary>
		''' 管理者設定の変更レベル:Level1設定
		''' </summary>
		Public Const AdminSettingLevel_Level1 As String = "Level1"
		''' <summary>
		''' 管理者設定の変更レベル:Level12設定
		''' </summary>
		Public Const AdminSettingLevel_Level12 As String = "Level12"

		''' <summary>
		''' SSL証明書認証:ON設定
		''' </summary>
		Public Const SslCertificate_ON As String = COMMON_ON
		''' <summary>
		''' SSL証明書認証:OFF設定
		''' </summary>
		Public Const SslCertificate_OFF As String = COMMON_OFF

		''' <summary>
		''' データ消去方式:上書き削除1回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE1 As String = "Mode1"
		''' <summary>
		''' データ消去方式:上書き削除3回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE2 As String = "Mode2"
		''' <summary>
		''' データ消去方式:上書き削除7回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE3 As String = "Mode3"
		''' <summary>
		''' データ消去方式:上書き削除11回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE4 As String = "Mode4"
		''' <summary>
		''' データ消去方式:NSA準拠1回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE5 As String = "Mode5"
		''' <summary>
		''' データ消去方式:NSA準拠3回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE6 As String = "Mode6"
		''' <summary>
		''' データ消去方式:DoD(M)準拠1回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE7 As String = "Mode7"
		''' <summary>
		''' データ消去方式:DoD(M)準拠3回設定
		''' </summary>
		Public Const HDDOVERWRITEERASE_MODE8 As String = "Mode8"

		''' <summary>
		''' 再度確認:ON設定
		''' </summary>
		Public Const DELETEAUTHANDPRINT_CONFIRMUSER As String = "ConfirmUser"
		''' <summary>
		''' 常に削除:OFF設定
		''' </summary>
		Public Const DELETEAUTHANDPRINT_ALWAYSDELETE As String = "AlwaysDelete"

		''' <summary>
		''' 機能ON設定
		''' </summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' 機能OFF設定
		''' </summary>
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' 操作ログ出力送信先:Type1設定(送出。従来方式)
		''' </summary>
		Public Const IMAGELOGSENDMODE_TYPE1 As String = "Type1"
		''' <summary>
		''' 操作ログ出力送信先:Type2設定(蓄積するのみ)
		''' </summary>
		Public Const IMAGELOGSENDMODE_TYPE2 As String = "Type2"

		''' <summary>
		''' ジェネレーションフォーマットの削除間隔: 24時間後
		''' </summary>
		Public Const DeleteGenFormatInterval_Day1 As String = "Day1"
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔: 48時間後
		''' </summary>
		Public Const DeleteGenFormatInterval_Day2 As String = "Day2"
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔: 72時間後
		''' </summary>
		Public Const DeleteGenFormatInterval_Day3 As String = "Day3"
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔: 1週間後
		''' </summary>
		Public Const DeleteGenFormatInterval_Day7 As String = "Day7"
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔: 1ヵ月後
		''' </summary>
		Public Const DeleteGenFormatInterval_Day30 As String = "Day30"

		''' <summary>
		''' セキュリティレベル
		''' </summary>
		Private mySecurityLevel As String = SecurityLevel_None
		''' <summary>
		''' Hddパスワード
		''' </summary>
		Private myHddPassword As String = ""
		''' <summary>
		''' データ消去方式(AccuracyMode設定)
		''' </summary>
		Private myHddOverwriteErase As String = HDDOVERWRITEERASE_MODE1
		''' <summary>
		''' 電源ON時実施設定
		''' </summary>
		''' <remarks>HDDが時系列に順次上書き消去</remarks>
		Private myHddTemporaryOverwrite As New Parameter.CHddTemporaryOverwrite()
		''' <summary>
		''' 印刷物取り去り後実施設定
		''' </summary>
		''' <remarks>HDD内の蓄積情報を消去</remarks>
		Private myHddOverwrite As New Parameter.CHddOverwrite()
		''' <summary>
		''' 管理者設定の変更レベル
		''' </summary>
		Private myAdminSettingLevel As String = AdminSettingLevel_None
		''' <summary>
		''' パスワード同意するフラグ
		''' </summary>
		Private myPasswordAgreement As String = CStr(False)
		''' <summary>
		''' パスワード最小文字数
		''' </summary>
		Private myMinPasswordLength As String = "8"
		''' <summary>
		''' HDD暗号化フラグ
		''' </summary>
		''' <remarks>画面と実績値の差分を防ぐため、文字列として保存</remarks>
		Private myHddEncipher As String = CStr(False)
		''' <summary>
		''' 個人情報表示
		''' </summary>
		Private myPrivateInfoDisplay As String = ""
		''' <summary>
		''' 交信履歴表示
		''' </summary>
		Private myCommunicationHistoryDisplay As String = ""
		''' <summary>
		''' 点検ログ
		''' </summary>
		Private myInspectLog As New Parameter.CInspectLog()
		''' <summary>
		''' 振り分けボックスジョブ保存
		''' </summary>
		Private myHoldBoxJob As New Parameter.CHoldBoxJob()
		''' <summary>
		''' SSL証明書認証
		''' </summary>
		Private mySslCertificate As String = SslCertificate_OFF
        '2010/07/26 #11 追加_Start
		''' <summary>
		''' セキュリティプリント限定設定
		''' </summary>
		Private myDeleteTouchAndPrint As New Parameter.CDeleteTouchAndPrint()
		''' <summary>
		''' タッチ＆プリント自動削除設定
		''' </summary>
		Private myDeleteAuthAndPrint As String = ""
		''' <summary>
		''' 蓄積文書自動削除設定
		''' </summary>
		Private myDeleteBoxDocument As New Parameter.CDeleteBoxDocument()
		''' <summary>
		''' ボックス作成設定_オプションボックス作成権限
		''' </summary>
		Private myBoxCreatePermission As String = ""
		''' <summary>
		''' セキュリティプリント限定設定_蓄積文書作成
		''' </summary>
		Private mySecurePrintLimited As String = ""
		''' <summary>
		''' 複写ガード設定
		''' </summary>
		Private myCopyGuardEnable As String = ""
		''' <summary>
		''' パスワード複写設定
		''' </summary>
		Private myPasswordCopyEnable As String = ""
		''' <summary>
		''' ログの暗号化設定用パスワード
		''' </summary>
		Private myHddLogEncipherPassword As String = "1234567890ABCEFGHIJK"
		''' <summary>
		''' ネットワーク鍵アップロード
		''' </summary>
		Private myLogTakingOutPermission As String = COMMON_OFF
		''' <summary>
		''' FIPS暗号モジュールの有効化設定
		''' </summary>
		Private myFipsModeEnable As String = COMMON_OFF
		''' <summary>
		''' サービスマン操作情報保持
		''' </summary>
		Private mySendOperatorLog As String = COMMON_OFF
		''' <summary>
		''' PKI認証有効設定
		''' </summary>
		Private myPkiMode As String = COMMON_OFF
		''' <summary>
		''' 操作ログ出力送信先
		''' </summary>
		Private myImageLogSendMode As String = COMMON_OFF
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔
		''' </summary>
		Private myDeleteGenFormatInterval As String = COMMON_OFF
		''' <summary>
		''' かんたんセキュリティ　有効設定
		''' </summary>
		Private mySimpleSecurityEnable As String = COMMON_OFF

		''' <summary>
		''' セキュリティレベル
		''' </summary>
		Public Property SecurityLevel() As String
			Get
				Return mySecurityLevel
			End Get
			Set(ByVal Value As String)
				' Nothing here checks the value against SecurityLevel_None or SecurityLevel_High.
				' IsSerurityLevelHigh treats every value except exactly "None" as high, so "none"
				' or "" reads as high.
				mySecurityLevel = Value
			End Set
		End Property
		''' <summary>
		''' Hddパスワード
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
		''' データ消去方式(AccuracyMode設定)
		''' </summary>
		Public Property HddOverwriteErase() As String
			Get
				Return myHddOverwriteErase
			End Get
			Set(ByVal Value As String)
				' Any string is accepted here. The HDDOVERWRITEERASE_MODE constants give the
				' expected values, and Mode1 is the default.
				myHddOverwriteErase = Value
			End Set
		End Property
		''' <summary>
		''' 電源ON時実施設定
		''' </summary>
		''' <remarks>HDDが時系列に順次上書き消去</remarks>
		Public Property HddTemporaryOverwrite() As Parameter.CHddTemporaryOverwrite
			Get
				Return myHddTemporaryOverwrite
			End Get
			Set(ByVal Value As Parameter.CHddTemporaryOverwrite)
				' The reference is stored as given. Copy and Equals call methods on it, so a
				' Nothing here makes both of them raise NullReferenceException.
				myHddTemporaryOverwrite = Value
			End Set
		End Property
		''' <summary>
		''' 印刷物取り去り後実施設定
		''' </summary>
		''' <remarks>HDD内の蓄積情報を消去</remarks>
		Public Property HddOverwrite() As Parameter.CHddOverwrite
			Get
				Return myHddOverwrite
			End Get
			Set(ByVal Value As Parameter.CHddOverwrite)
				' The same reference rule as HddTemporaryOverwrite applies: Copy and Equals
				' dereference this object.
				myHddOverwrite = Value
			End Set
		End Property
		''' <summary>
		''' 管理者設定の変更レベル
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
		''' パスワード同意するフラグ
		''' </summary>
		Public Property PasswordAgreement() As String
			Get
				Return myPasswordAgreement
			End Get
			Set(ByVal Value As String)
				' The value is kept as text so that IsPasswordAgreement can convert it with CBool.
				' "True", "False" or numeric text converts; an empty or other string makes that
				' conversion throw InvalidCastException.
				myPasswordAgreement = Value
			End Set
		End Property
		''' <summary>
		''' パスワード最小文字数
		''' </summary>
		Public Property MinPasswordLength() As String
			Get
				Return myMinPasswordLength
			End Get
			Set(ByVal Value As String)
				' The value is held as a string and compared as text in Equals, so "8" and "08"
				' count as different. Nothing checks that the value is numeric.
				myMinPasswordLength = Value
			End Set
		End Property
		''' <summary>
		''' HDD暗号化フラグ
		''' </summary>
		Public Property HddEncipher As String
			Get
				Return myHddEncipher
			End Get
			Set(value As String)
				' This is the string form that XML serialization writes. IsHddEncipher reads and
				' writes this same field through CBool and CStr, so the two properties are two
				' views of one value.
				myHddEncipher = value
			End Set
		End Property
		''' <summary>
		''' 個人情報表示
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
		''' 交信履歴表示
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
		''' 点検ログ
		''' </summary>
		Public Property InspectLog() As Parameter.CInspectLog
			Get
				Return myInspectLog
			End Get
			Set(ByVal Value As Parameter.CInspectLog)
				' Copy and Equals dereference this object, so it must not be set to Nothing.
				myInspectLog = Value
			End Set
		End Property
		''' <summary>
		''' 振り分けボックスジョブ保存
		''' </summary>
		Public Property HoldBoxJob() As Parameter.CHoldBoxJob
			Get
				Return myHoldBoxJob
			End Get
			Set(ByVal Value As Parameter.CHoldBoxJob)
				' Copy and Equals dereference this object, so it must not be set to Nothing.
				myHoldBoxJob = Value
			End Set
		End Property
		''' <summary>
		''' SSL証明書認証
		''' </summary>
		Public Property SslCertificate() As String
			Get
				Return mySslCertificate
			End Get
			Set(ByVal Value As String)
				mySslCertificate = Value
			End Set
		End Property
        '2010/07/26 #11 追加_End
		''' <summary>
		''' セキュリティプリント限定設定
		''' </summary>
		Public Property DeleteTouchAndPrint() As Parameter.CDeleteTouchAndPrint
			Get
				Return myDeleteTouchAndPrint
			End Get
			Set(ByVal Value As Parameter.CDeleteTouchAndPrint)
				' Copy and Equals dereference this object, so it must not be set to Nothing.
				myDeleteTouchAndPrint = Value
			End Set
		End Property
		''' <summary>
		''' タッチ＆プリント自動削除設定
		''' </summary>
		Public Property DeleteAuthAndPrint() As String
			Get
				Return myDeleteAuthAndPrint
			End Get
			Set(ByVal Value As String)
				' The expected values are DELETEAUTHANDPRINT_CONFIRMUSER or
				' DELETEAUTHANDPRINT_ALWAYSDELETE. The default is empty, and no Boolean view
				' exists for this setting.
				myDeleteAuthAndPrint = Value
			End Set
		End Property
		''' <summary>
		''' 蓄積文書自動削除設定
		''' </summary>
		Public Property DeleteBoxDocument() As Parameter.CDeleteBoxDocument
			Get
				Return myDeleteBoxDocument
			End Get
			Set(ByVal Value As Parameter.CDeleteBoxDocument)
				' Copy and Equals dereference this object, so it must not be set to Nothing.
				myDeleteBoxDocument = Value
			End Set
		End Property
		''' <summary>
		''' ボックス作成設定_オプションボックス作成権限
		''' </summary>
		Public Property BoxCreatePermission() As String
			Get
				Return myBoxCreatePermission
			End Get
			Set(ByVal Value As String)
				' Writing "" or Nothing is allowed here. The next read of IsBoxCreatePermission
				' replaces it with "Off".
				myBoxCreatePermission = Value
			End Set
		End Property
		''' <summary>
		''' セキュリティプリント限定設定_蓄積文書作成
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
		''' 複写ガード設定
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
		''' パスワード複写設定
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
		''' ログの暗号化設定用パスワード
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
		''' ネットワーク鍵アップロード
		''' <para>※ログをエクスポートするのにパスワードが必要かどうか。</para>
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
		''' FIPS暗号モジュールの有効化設定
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
		''' サービスマン操作情報保持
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
		''' PKI認証有効設定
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
		''' 操作ログ出力送信先
		''' </summary>
		Public Property ImageLogSendMode() As String
			Get
				Return myImageLogSendMode
			End Get
			Set(ByVal Value As String)
				' IsImageLogSendModeType2 is True only for exactly "Type2". The field defaults to
				' "Off", which is neither IMAGELOGSENDMODE constant, so a fresh instance reports
				' False.
				myImageLogSendMode = Value
			End Set
		End Property
		''' <summary>
		''' ジェネレーションフォーマットの削除間隔
		''' </summary>
		Public Property DeleteGenFormatInterval() As String
			Get
				Return myDeleteGenFormatInterval
			End Get
			Set(ByVal Value As String)
				' The expected values are the DeleteGenFormatInterval_Day constants, but the
				' default is "Off", and nothing here converts or checks the value.
				myDeleteGenFormatInterval = Value
			End Set
		End Property
		''' <summary>
		''' かんたんセキュリティ　有効設定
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
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' クラスの複製を返します。
		''' </summary>
		''' <returns>クラスの複製</returns>
		Public Function Copy() As CSecurity
			' Builds an instance with default fields, then overwrites each field from this
			' instance. A property left out of this list keeps its constructor default in the
			' copy, so a new setting needs a line here as well as in Equals.
			Dim objNew As New CSecurity()
			' Strings are assigned directly. .NET strings are immutable, so sharing them between
			' the two instances cannot let one instance change the other.
			objNew.SecurityLevel = Me.SecurityLevel
			objNew.HddPassword = Me.HddPassword
			objNew.HddOverwriteErase = Me.HddOverwriteErase
			' Nested settings take the result of their own Copy method instead of this instance's
			' reference, and each call throws NullReferenceException if its property was set to
			' Nothing. The order of these assignments does not matter, because each setter stores
			' only one field.
			objNew.HddOverwrite = Me.HddOverwrite.Copy()
			objNew.HddTemporaryOverwrite = Me.HddTemporaryOverwrite.Copy()
			objNew.AdminSettingLevel = Me.AdminSettingLevel
			objNew.PasswordAgreement = Me.PasswordAgreement
			objNew.MinPasswordLength = Me.MinPasswordLength
			' Copies the raw string, so a stored value such as "true" or "" is kept as it is
			' rather than normalized through IsHddEncipher.
			objNew.HddEncipher = Me.HddEncipher
			objNew.PrivateInfoDisplay = Me.PrivateInfoDisplay
			objNew.CommunicationHistoryDisplay = Me.CommunicationHistoryDisplay
			objNew.InspectLog = Me.InspectLog.Copy()
			objNew.HoldBoxJob = Me.HoldBoxJob.Copy()
            objNew.SslCertificate = Me.SslCertificate
            objNew.DeleteTouchAndPrint = Me.DeleteTouchAndPrint.Copy()
			objNew.DeleteAuthAndPrint = Me.DeleteAuthAndPrint
			objNew.DeleteBoxDocument = Me.DeleteBoxDocument.Copy()
			' Copies the raw field, so an empty value stays empty here even though
			' IsBoxCreatePermission would turn it into "Off" when read.
			objNew.BoxCreatePermission = Me.BoxCreatePermission
			objNew.SecurePrintLimited = Me.SecurePrintLimited
			objNew.CopyGuardEnable = Me.CopyGuardEnable
			objNew.PasswordCopyEnable = Me.PasswordCopyEnable
			objNew.HddLogEncipherPassword = Me.HddLogEncipherPassword
			objNew.LogTakingOutPermission = Me.LogTakingOutPermission
			objNew.FipsModeEnable = Me.FipsModeEnable
			objNew.SendOperatorLog = Me.SendOperatorLog
			objNew.PkiMode = Me.PkiMode
			objNew.ImageLogSendMode = Me.ImageLogSendMode
			objNew.DeleteGenFormatInterval = Me.DeleteGenFormatInterval
			objNew.SimpleSecurityEnable = Me.SimpleSecurityEnable
			Return objNew
		End Function
		''' <summary>
		''' データの一致を検証します。
		''' </summary>
		''' <param name="objInfo">検証対象のオブジェクト</param>
		''' <returns>検証結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean
			' Compares the properties in declaration order and returns False at the first
			' difference, so later properties, including nested objects, are not evaluated.
			' objInfo must not be Nothing, and no string property of this instance may be Nothing,
			' because each one is the target of an Equals call. As an Overloads with a CSecurity
			' parameter, it is chosen only for arguments typed as CSecurity; an Object-typed
			' argument goes to Object.Equals.
			Dim objCheck As CSecurity = objInfo
			' String.Equals is ordinal and case-sensitive, so "High" and "high" are unequal.
			If Me.SecurityLevel.Equals(objCheck.SecurityLevel) = False Then
				Return False
			End If
			' Password fields take part in the comparison like any other setting, so changing only
			' a password makes two instances unequal.
			If Me.HddPassword.Equals(objCheck.HddPassword) = False Then
				Return False
			End If
			If Me.HddOverwriteErase.Equals(objCheck.HddOverwriteErase) = False Then
				Return False
			End If
			' Nested objects are compared by their own Equals methods, and the result for them
			' follows whatever rules those methods apply.
			If Me.HddTemporaryOverwrite.Equals(objCheck.HddTemporaryOverwrite) = False Then
				Return False
			End If
			If Me.HddOverwrite.Equals(objCheck.HddOverwrite) = False Then
				Return False
			End If
			If Me.AdminSettingLevel.Equals(objCheck.AdminSettingLevel) = False Then
				Return False
			End If
			If Me.PasswordAgreement.Equals(objCheck.PasswordAgreement) = False Then
				Return False
			End If
			If Me.MinPasswordLength.Equals(objCheck.MinPasswordLength) = False Then
				Return False
			End If
			' Compares the stored strings, not their Boolean meaning. "True" and "true" both
			' convert to True through IsHddEncipher, yet they are unequal here.
			If Me.HddEncipher.Equals(objCheck.HddEncipher) = False Then
				Return False
			End If
			If Me.PrivateInfoDisplay.Equals(objCheck.PrivateInfoDisplay) = False Then
				Return False
			End If
			If Me.CommunicationHistoryDisplay.Equals(objCheck.CommunicationHistoryDisplay) = False Then
				Return False
			End If
			If Me.InspectLog.Equals(objCheck.InspectLog) = False Then
				Return False
			End If
			If Me.HoldBoxJob.Equals(objCheck.HoldBoxJob) = False Then
				Return False
			End If
			If Me.SslCertificate.Equals(objCheck.SslCertificate) = False Then
				Return False
			End If
			If Me.DeleteTouchAndPrint.Equals(objCheck.DeleteTouchAndPrint) = False Then
				Return False
			End If
			If Me.DeleteAuthAndPrint.Equals(objCheck.DeleteAuthAndPrint) = False Then
				Return False
			End If
			If Me.DeleteBoxDocument.Equals(objCheck.DeleteBoxDocument) = False Then
				Return False
			End If
			' Reading IsBoxCreatePermission can turn an empty value into "Off", so an instance
			' that has been read may stop equaling one that has not. For example, with "" on both
			' sides they match, but after one getter call this compares "Off" with "" and returns
			' False.
			If Me.BoxCreatePermission.Equals(objCheck.BoxCreatePermission) = False Then
				Return False
			End If
			If Me.SecurePrintLimited.Equals(objCheck.SecurePrintLimited) = False Then
				Return False
			End If
			' The same read side effect applies to this field and to the others whose Is… getters
			' normalize empty values.
			If Me.CopyGuardEnable.Equals(objCheck.CopyGuardEnable) = False Then
				Return False
			End If
			If Me.PasswordCopyEnable.Equals(objCheck.PasswordCopyEnable) = False Then
				Return False
			End If
			If Me.HddLogEncipherPassword.Equals(objCheck.HddLogEncipherPassword) = False Then
				Return False
			End If
			If Me.LogTakingOutPermission.Equals(objCheck.LogTakingOutPermission) = False Then
				Return False
			End If
			If Me.FipsModeEnable.Equals(objCheck.FipsModeEnable) = False Then
				Return False
			End If
			If Me.SendOperatorLog.Equals(objCheck.SendOperatorLog) = False Then
				Return False
			End If
			If Me.PkiMode.Equals(objCheck.PkiMode) = False Then
				Return False
			End If
			If Me.ImageLogSendMode.Equals(objCheck.ImageLogSendMode) = False Then
				Return False
			End If
			If Me.DeleteGenFormatInterval.Equals(objCheck.DeleteGenFormatInterval) = False Then
				Return False
			End If
			If Me.SimpleSecurityEnable.Equals(objCheck.SimpleSecurityEnable) = False Then
				Return False
			End If
			objCheck = Nothing
			Return True
		End Function
		''' <summary>
		''' セキュリティレベルがHLC設定かを返します。
		''' </summary>
		''' <returns>セキュリティレベルがHLC設定：True、HLC設定以外：False</returns>
		Public Function IsSerurityLevelHigh() As Boolean
			' Only an exact "None" yields False. "High", an empty string, Nothing and any other
			' text all yield True, because the test is made against the None constant, not the
			' High one.
			If SecurityLevel_None.Equals(mySecurityLevel) Then
				Return False
			End If
			Return True
		End Function
		''' <summary>
		''' パスワード同意の有無を返します。
		''' </summary>
		''' <returns>パスワード同意の有無</returns>
		Public Function IsPasswordAgreement() As Boolean
			' CBool parses "True" or "False" in any letter case, and numeric text, where zero is
			' False and any other number True. An empty or other string raises
			' InvalidCastException. The default CStr(False) gives "False", so a fresh instance
			' returns False.
			Return CBool(myPasswordAgreement)
		End Function
		''' <summary>
		''' HDD暗号化の有無を返します。
		''' </summary>
		''' <value>HDD暗号化の有無</value>
		''' <returns>HDD暗号化の有無</returns>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsHddEncipher() As Boolean
			Get
				' Uses the same conversion as IsPasswordAgreement. With the default "False" this
				' returns False, and an empty or non-Boolean stored string raises
				' InvalidCastException.
				Return CBool(myHddEncipher)
			End Get
			Set(value As Boolean)
				' CStr of a Boolean produces "True" or "False", so after any write through this
				' property the string field holds one of those two values.
				myHddEncipher = CStr(value)
			End Set
		End Property
		''' <summary>
		''' SSL証明書の有無を返します。
		''' </summary>
		''' <value>SSL証明書の有無</value>
		''' <returns>SSL証明書の有無</returns>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsSslCertificate() As Boolean
			Get
				' Unlike the other Is… getters, this one does not rewrite an empty field. An empty
				' or Nothing value compares unequal to "On" and yields False, and so does "Off" or
				' any other text.
				If (Me.mySslCertificate = SslCertificate_ON) Then
					Return True
				End If
				Return False
			End Get
			Set(value As Boolean)
				' Only "On" or "Off" is ever written here, matching SslCertificate_ON and
				' SslCertificate_OFF.
				If (value = True) Then
					Me.mySslCertificate = SslCertificate_ON
				Else
					Me.mySslCertificate = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' オプションボックス作成権限(特別なホストのみBox作成)の設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsBoxCreatePermission() As Boolean
			Get
				' Normalizes before comparing: Nothing or "" is written back as "Off", so this
				' getter has a side effect on BoxCreatePermission. For example, a new instance
				' holds ""; reading this property returns False and leaves "Off" in the field.
				If (Me.myBoxCreatePermission Is Nothing OrElse Me.myBoxCreatePermission.Length = 0) Then
					' 値設定なしの場合は、OFFとする
					Me.myBoxCreatePermission = SslCertificate_OFF
				End If

				' This is an ordinal match against "On", so "on", "ON" or any other text returns
				' False.
				Return Me.myBoxCreatePermission.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				' The setter writes only "On" or "Off", so a value stored this way never triggers
				' the empty-value rewrite in the getter.
				If value Then
					Me.myBoxCreatePermission = SslCertificate_ON
				Else
					Me.myBoxCreatePermission = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' セキュアプリント限定設定(特別なホストのみセキュリティプリント作成)の設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsSecurePrintLimited() As Boolean
			Get
				' Uses the same normalization as IsBoxCreatePermission: an unset
				' SecurePrintLimited becomes "Off" on the first read, and only exactly "On"
				' returns True.
				If (Me.mySecurePrintLimited Is Nothing OrElse Me.mySecurePrintLimited.Length = 0) Then
					' 値設定なしの場合は、OFFとする
					Me.mySecurePrintLimited = SslCertificate_OFF
				End If

				Return Me.mySecurePrintLimited.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.mySecurePrintLimited = SslCertificate_ON
				Else
					Me.mySecurePrintLimited = SslCertificate_OFF
				End If
			End Set
		End Property
		''' <summary>
		''' 複写ガード設定の設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsCopyGuardEnable() As Boolean
			Get
				' An unset CopyGuardEnable is rewritten to "Off" on read, so this getter also
				' changes what CopyGuardEnable and Equals report.
				If (Me.myCopyGuardEnable Is Nothing OrElse Me.myCopyGuardEnable.Length = 0) Then
					' 値設定なしの場合は、OFFとする
					Me.myCopyGuardEnable = SslCertificate_OFF
				End If

				Return Me.myCopyGuardEnable.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.myCopyGuardEnable = SslCertificate_ON
				Else
					Me.myCopyGuardEnable = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' パスワード複写設定の設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsPasswordCopyEnable() As Boolean
			Get
				' An unset PasswordCopyEnable is rewritten to "Off" on read, and only exactly "On"
				' returns True.
				If (Me.myPasswordCopyEnable Is Nothing OrElse Me.myPasswordCopyEnable.Length = 0) Then
					' 値設定なしの場合は、OFFとする
					Me.myPasswordCopyEnable = SslCertificate_OFF
				End If

				Return Me.myPasswordCopyEnable.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.myPasswordCopyEnable = SslCertificate_ON
				Else
					Me.myPasswordCopyEnable = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' ネットワーク鍵アップロードの有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsLogTakingOutPermission() As Boolean
			Get
				' String.IsNullOrEmpty covers the same two cases as the explicit Nothing and
				' Length test used above. The field starts as "Off", so the rewrite happens only
				' after LogTakingOutPermission was set to "" or Nothing.
				If (String.IsNullOrEmpty(Me.myLogTakingOutPermission)) Then
					' 値設定なしの場合は、OFFとする
					Me.myLogTakingOutPermission = SslCertificate_OFF
				End If

				Return Me.myLogTakingOutPermission.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.myLogTakingOutPermission = SslCertificate_ON
				Else
					Me.myLogTakingOutPermission = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' FIPS暗号モジュールの有効化設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsFipsModeEnable() As Boolean
			Get
				' The field defaults to "Off", so this rewrite fires only after FipsModeEnable was
				' cleared. Only exactly "On" returns True.
				If String.IsNullOrEmpty(Me.myFipsModeEnable) Then
					' 値設定なしの場合は、OFFとする
					Me.myFipsModeEnable = SslCertificate_OFF
				End If

				Return Me.myFipsModeEnable.Equals(SslCertificate_ON)
			End Get
			Set(value As Boolean)
				If value Then
					Me.myFipsModeEnable = SslCertificate_ON
				Else
					Me.myFipsModeEnable = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' サービスマン操作情報保持の設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsSendOperatorLog() As Boolean
			Get
				' The field defaults to "Off", so this rewrite fires only after SendOperatorLog
				' was cleared. Only exactly "On" returns True.
				If String.IsNullOrEmpty(Me.mySendOperatorLog) Then
					' 値設定なしの場合は、OFFとする
					Me.mySendOperatorLog = SslCertificate_OFF
				End If

				Return Me.mySendOperatorLog.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.mySendOperatorLog = SslCertificate_ON
				Else
					Me.mySendOperatorLog = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' PKI認証有効設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsPkiMode() As Boolean
			Get
				' The field defaults to "Off", so this rewrite fires only after PkiMode was
				' cleared. Only exactly "On" returns True.
				If String.IsNullOrEmpty(Me.myPkiMode) Then
					' 値設定なしの場合は、OFFとする
					Me.myPkiMode = SslCertificate_OFF
				End If

				Return Me.myPkiMode.Equals(SslCertificate_ON)
			End Get

			Set(value As Boolean)
				If value Then
					Me.myPkiMode = SslCertificate_ON
				Else
					Me.myPkiMode = SslCertificate_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' 操作ログ出力送信先が蓄積のみ設定の有無を返します
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public ReadOnly Property IsImageLogSendModeType2() As Boolean
			Get
				' Equals is called on the constant, so a Nothing field returns False without
				' throwing. Only exactly "Type2" returns True, and nothing is written back.
				Return IMAGELOGSENDMODE_TYPE2.Equals(myImageLogSendMode)
			End Get

		End Property
        ''' <summary>
        ''' かんたんセキュリティ有効設定の有無を返します
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsSimpleSecurityEnable() As Boolean
            Get
                ' Applies the same empty-to-"Off" rewrite. The field defaults to "Off", so the
                ' rewrite only fires after SimpleSecurityEnable was set to "" or Nothing.
                If (Me.mySimpleSecurityEnable Is Nothing OrElse Me.mySimpleSecurityEnable.Length = 0) Then
                    ' 値設定なしの場合は、OFFとする
                    Me.mySimpleSecurityEnable = SslCertificate_OFF
                End If

                Return Me.mySimpleSecurityEnable.Equals(SslCertificate_ON)
            End Get

            Set(value As Boolean)
                ' Stores only "On" or "Off", so a value written this way always round-trips
                ' through the getter unchanged.
                If value Then
                    Me.mySimpleSecurityEnable = SslCertificate_ON
                Else
                    Me.mySimpleSecurityEnable = SslCertificate_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
