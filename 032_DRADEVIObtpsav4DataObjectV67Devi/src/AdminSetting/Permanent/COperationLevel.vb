' Holds operation-level lock and permission settings. Each setting is stored as a public String so
' XML serialization writes it as text, and Boolean views marked XmlIgnore read and write that same
' field; each _Permission view is the logical inverse of its lock view. The magnification,
' overlay, address, job-delete, priority-job and from-address locks are read with CBool and
' written back as "True" or "False", while the authentication, track and per-user program settings
' use the "On" and "Off" constants. EditFlag is also kept out of XML and is tested by IsError and
' IsEdited. Copy duplicates every field, and Equals compares some settings through their Boolean
' views and others as raw text.
Namespace AdminSetting.Permanent
	''' <summary>
	''' オペレーションレベルクラス
	''' </summary>
	''' <remarks></remarks>
	''' <history>
	'''		2008/09/02
	''' </history>
	Public Class COperationLevel

		''' <summary>
		''' 共通 On
		''' </summary>
		''' <remarks></remarks>
		Public Const FUNC_COMMON_ON As String = "On"

		''' <summary>
		''' 共通 Off
		''' </summary>
		''' <remarks></remarks>
		Public Const FUNC_COMMON_OFF As String = "Off"

		''' <summary>
		''' アドレス帳ロック 許可
		''' </summary>
		''' <remarks></remarks>
		Public Const AddressLock_Allow As String = "Allow"

		''' <summary>
		''' アドレス帳ロック 管理者アドレス固定
		''' </summary>
		''' <remarks></remarks>
		Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"

		''' <summary>
		''' アドレス帳ロック ユーザーアドレス優先
		''' </summary>
		''' <remarks></remarks>
		Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

		''' <summary>
		''' アドレス帳直接入力設定 ＦＡＸのみ
		''' </summary>
		''' <remarks></remarks>
		Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"

		''' <summary>
		''' アドレス帳直接入力設定 On
		''' </summary>
		''' <remarks></remarks>
		Public Const DirectEditAddressLock_On As String = "On"

		''' <summary>
		''' アドレス帳直接入力設定 Off
		''' </summary>
		''' <remarks></remarks>
		Public Const DirectEditAddressLock_Off As String = "Off"

		''' <summary>
		''' プロテクトコピー プログラムリストオブジェクト
		''' </summary>
		''' <remarks></remarks>
		Private myProtectCopyProgramList As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection

		''' <summary>
		''' プロテクトコピー プログラムリストアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property ProtectCopyProgramList() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
			Get
				Return Me.myProtectCopyProgramList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection)
				Me.myProtectCopyProgramList = Value
			End Set
		End Property

		''' <summary>
		''' コピー機能許可 倍率ロック
		''' </summary>
		''' <remarks></remarks>
		Private myMagnificationLock As String = ""

		''' <summary>
		''' コピー機能許可 倍率ロックアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property MagnificationLock() As String
			Get
				Return Me.myMagnificationLock

			End Get
			Set(ByVal Value As String)
				Me.myMagnificationLock = Value
			End Set
		End Property

		''' <summary>
		''' コピー機能許可 オーバーレイロック
		''' </summary>
		''' <remarks></remarks>
		Private myOverlayLock As String = ""

		''' <summary>
		''' コピー機能許可 オーバーレイロックアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property OverlayLock() As String
			Get
				Return Me.myOverlayLock
			End Get
			Set(ByVal Value As String)
				Me.myOverlayLock = Value
			End Set
		End Property

		''' <summary>
		''' コピー機能許可 アドレス帳ロック
		''' </summary>
		''' <remarks></remarks>
		Private myAddressLock As String = ""

		''' <summary>
		''' コピー機能許可 アドレス帳ロックアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property AddressLock() As String
			Get
				Return Me.myAddressLock
			End Get
			Set(ByVal Value As String)
				Me.myAddressLock = Value
			End Set
		End Property

		''' <summary>
		''' 文書消去 文書消去ロック
		''' </summary>
		''' <remarks></remarks>
		Private myDeleteJobLock As String = ""

		''' <summary>
		''' 文書消去 文書消去ロックアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property DeleteJobLock() As String
			Get
				Return Me.myDeleteJobLock
			End Get
			Set(ByVal Value As String)
				Me.myDeleteJobLock = Value
			End Set
		End Property

		''' <summary>
		''' プリンタ設定許可 優先印刷指定禁止
		''' </summary>
		''' <remarks></remarks>
		Private myPriorityJobChangeLock As String = ""

		''' <summary>
		''' プリンタ設定許可 優先印刷指定禁止アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property PriorityJobChangeLock() As String
			Get
				Return Me.myPriorityJobChangeLock
			End Get
			Set(ByVal Value As String)
				Me.myPriorityJobChangeLock = Value
			End Set
		End Property
		''' <summary>
		''' 変倍アドレス帳直接入力設定（送信・ＦＡＸ 送信機能許可）
		''' </summary>
		''' <remarks></remarks>
		Private myDirectEditAddressLock As String = ""

		''' <summary>
		''' 変倍アドレス帳直接入力設定（送信・ＦＡＸ 送信機能許可）アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property DirectEditAddressLock() As String
			Get
				Return Me.myDirectEditAddressLock
			End Get
			Set(ByVal Value As String)
				Me.myDirectEditAddressLock = Value
			End Set
		End Property

		' 2012/3/8 MARK
		''' <summary>
		''' 変倍アドレス帳直接入力設定（送信・ＦＡＸ 送信機能許可）
		''' </summary>
		''' <remarks></remarks>
		Private myDirectEditAddressLock2 As String = ""

		''' <summary>
		''' 変倍アドレス帳直接入力設定（送信・ＦＡＸ 送信機能許可）アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property DirectEditAddressLock2() As String
			Get
				Return Me.myDirectEditAddressLock2
			End Get
			Set(ByVal Value As String)
				Me.myDirectEditAddressLock2 = Value
			End Set
		End Property

		''' <summary>
		''' 送信元アドレスプロテクトロック
		''' </summary>
		''' <remarks></remarks>
		Private myFromAddressLock As String = ""

		''' <summary>
		''' 送信元アドレスプロテクトロックアクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property FromAddressLock() As String
			Get
				Return Me.myFromAddressLock
			End Get
			Set(ByVal Value As String)
				Me.myFromAddressLock = Value
			End Set
		End Property

		''' <summary>
		''' 送信元アドレスプロテクトロック２
		''' </summary>
		''' <remarks></remarks>
		Private myFromAddressLock2 As String = ""

		''' <summary>
		''' 送信元アドレスプロテクトロック２アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property FromAddressLock2() As String
			Get
				Return Me.myFromAddressLock2
			End Get
			Set(ByVal Value As String)
				Me.myFromAddressLock2 = Value
			End Set
		End Property

		''' <summary>
		''' 編集状態
		''' </summary>
		''' <remarks></remarks>
		Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered

		''' <summary>
		''' 編集状態アクセッサー
		''' </summary>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property EditFlag() As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag
			Get
				Return Me.myEditFlag
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag)
				Me.myEditFlag = Value
			End Set
		End Property

		''' <summary>
		''' トレース状態が編集エラーかどうか
		''' </summary>
		''' <returns>[True]:エラー [False]:エラーでない</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Function IsError() As Boolean
			' Only the two error states count as errors; the default Registered state, like
			' Modified, returns False.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' トレース状態が操作可能かどうか
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Function IsEdited() As Boolean
			' Only Modified returns True, so a new object whose flag is still Registered reports
			' False from both IsEdited and IsError.
			Select Case myEditFlag
				Case Common.CEnumDefine.EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 認証情報登録制限
		''' On/Off
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Private myAuthDataRegisterLock As String = ""

		''' <summary>
		''' 認証情報登録制限 文字列アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property AuthDataRegisterLock() As String
			Get
				Return Me.myAuthDataRegisterLock
			End Get
			Set(ByVal Value As String)
				Me.myAuthDataRegisterLock = Value
			End Set
		End Property

		''' <summary>
		''' 認証情報登録制限 アクセッサー
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsAuthDataRegisterLock() As Boolean
			Get
				' An unset value reads as False without being written back, unlike the track and
				' program views below, which store "Off" when they find an empty field.
				If myAuthDataRegisterLock Is Nothing OrElse myAuthDataRegisterLock.Length = 0 Then Return False
				' The match is exact and case-sensitive: "On" reads True, while "on", "ON", "Off"
				' or any other text reads False without an error.
				Return myAuthDataRegisterLock.Equals(FUNC_COMMON_ON)
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myAuthDataRegisterLock = FUNC_COMMON_ON
				Else
					myAuthDataRegisterLock = FUNC_COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' シュラッドトラック ON/OFF
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF

		''' <summary>
		''' シュラッドトラック ON/OFF 文字列アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property ChangeSynchronizedTrack() As String
			Get
				Return Me.myChangeSynchronizedTrack
			End Get
			Set(ByVal Value As String)
				Me.myChangeSynchronizedTrack = Value
			End Set
		End Property

		''' <summary>
		''' シュラッドトラック ON/OFF アクセッサー
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsChangeSynchronizedTrack() As Boolean
			Get
				' Writing "Off" back means that merely reading this view turns an empty or Nothing
				' field into "Off", which is what later serialization and Equals will see.
				If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then myChangeSynchronizedTrack = FUNC_COMMON_OFF
				Return myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON)
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myChangeSynchronizedTrack = FUNC_COMMON_ON
				Else
					myChangeSynchronizedTrack = FUNC_COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' ユーザー別プログラム機能 On/Off
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Private myProgramFunctionByUser As String = FUNC_COMMON_OFF

		''' <summary>
		''' ユーザー別プログラム機能 On/Off 文字列アクセッサー
		''' </summary>
		''' <remarks></remarks>
		Public Property ProgramFunctionByUser() As String
			Get
				Return Me.myProgramFunctionByUser
			End Get
			Set(ByVal Value As String)
				Me.myProgramFunctionByUser = Value
			End Set
		End Property

		''' <summary>
		''' ユーザー別プログラム機能 On/Off アクセッサー
		''' </summary>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsProgramFunctionByUser() As Boolean
			Get
				' Same normalization as the track setting: an empty field becomes "Off" on first
				' read, and only the exact text "On" reads as True.
				If String.IsNullOrEmpty(myProgramFunctionByUser) Then myProgramFunctionByUser = FUNC_COMMON_OFF
				Return myProgramFunctionByUser.Equals(FUNC_COMMON_ON)
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myProgramFunctionByUser = FUNC_COMMON_ON
				Else
					myProgramFunctionByUser = FUNC_COMMON_OFF
				End If
			End Set
		End Property


		Public Sub New()
		End Sub

		''' <summary>
		''' ディープコピー
		''' </summary>
		''' <remarks></remarks>
		Public Function Copy() As COperationLevel
			' The new instance starts from the field initializers, including its own empty-text
			' fields and its own program collection, and every one is overwritten below.
			Dim cInstance As New COperationLevel()
			With cInstance
				.EditFlag = Me.EditFlag
				' The program collection is copied through its own Copy so the two objects do not
				' share one collection; the remaining members are strings or an enum value and are
				' assigned directly.
				.ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
				.MagnificationLock = Me.MagnificationLock
				.OverlayLock = Me.OverlayLock
				.AddressLock = Me.AddressLock
				' 2012/3/8 MARK
				.DeleteJobLock = Me.DeleteJobLock
				.PriorityJobChangeLock = Me.PriorityJobChangeLock
				.DirectEditAddressLock = Me.DirectEditAddressLock
				.DirectEditAddressLock2 = Me.DirectEditAddressLock2
				.FromAddressLock = Me.FromAddressLock
				.FromAddressLock2 = Me.FromAddressLock2
				.AuthDataRegisterLock = Me.AuthDataRegisterLock
				.ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
				.ProgramFunctionByUser = Me.ProgramFunctionByUser
			End With
			Return cInstance
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
			' objInfo must not be Nothing. The comparison covers every setting except EditFlag, so
			' two objects that differ only in edit state compare equal.
			With objInfo
				If (Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False) Then Return False
				' Comparing through the Boolean views treats "1" and "True" as equal, and calling
				' the getters rewrites an empty field on either object to "False".
				If (Me.IsMagnificationLock.Equals(.IsMagnificationLock) = False) Then Return False
				If (Me.IsOverlayLock.Equals(.IsOverlayLock) = False) Then Return False
				' String.Equals here is the shared overload, so a Nothing on either side is
				' handled; the raw text is compared, so "FixedAdminAddr" and "PriorityUserAddr"
				' differ even though IsAddressLock reads both as True.
				If (String.Equals(Me.AddressLock, .AddressLock) = False) Then Return False
				If (Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) = False) Then Return False
				If (Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) = False) Then Return False
				' 2012/03/08 UPDATE
				If (Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False) Then Return False
				If (Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) = False) Then Return False
				If (Me.IsFromAddressLock.Equals(.IsFromAddressLock) = False) Then Return False
				' FromAddressLock2 has no Boolean view, so it is compared as raw text, unlike
				' FromAddressLock on the line above.
				If (Me.FromAddressLock2.Equals(.FromAddressLock2) = False) Then Return False
				' "Off" and an empty value both read as False and so compare equal here, while
				' "On" against either of them does not.
				If (Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) = False) Then Return False
				' Raw text is compared, so "" and "Off" count as different even though
				' IsChangeSynchronizedTrack reads both as False; reading the Boolean view first
				' would make them match.
				If (Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) = False) Then Return False
				If (Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) = False) Then Return False
			End With
			Return True
		End Function

		' 2012/03/08 UPDATE
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsDeleteJobLock() As Boolean
			Get
				If myDeleteJobLock Is Nothing OrElse myDeleteJobLock.Length = 0 Then
					' Assigning the Boolean False to this String field stores the text "False", so
					' reading the view changes an empty stored value into "False".
					myDeleteJobLock = False
				End If
				' CBool accepts "True" or "False" in any case and numeric text, where nonzero is
				' True; for example, "1" gives True and "0" gives False, while other text such as
				' "On" throws InvalidCastException.
				Return CBool(myDeleteJobLock)
			End Get
			Set(ByVal Value As Boolean)
				' The Boolean is stored as the text "True" or "False", which CBool reads back
				' unchanged.
				myDeleteJobLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsDeleteJobLock_Permission() As Boolean
			Get
				If myDeleteJobLock Is Nothing OrElse myDeleteJobLock.Length = 0 Then
					myDeleteJobLock = False
				End If
				' This is the inverse of IsDeleteJobLock: a stored "True" reads as False here, and
				' an empty field reads as True after being set to "False".
				Return Not CBool(myDeleteJobLock)
			End Get
			Set(ByVal Value As Boolean)
				' Granting permission stores "False" in the lock field, and withdrawing it stores
				' "True".
				myDeleteJobLock = Not Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsPriorityJobChangeLock() As Boolean
			Get
				If myPriorityJobChangeLock Is Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
					myPriorityJobChangeLock = False
				End If
				' This uses the same CBool rules, so an unparsable value throws here and also in
				' Equals, which reads this view.
				Return CBool(myPriorityJobChangeLock)
			End Get
			Set(ByVal Value As Boolean)
				myPriorityJobChangeLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsPriorityJobChangeLock_Permission() As Boolean
			Get
				If myPriorityJobChangeLock Is Nothing OrElse
				   myPriorityJobChangeLock.Length = 0 Then
					myPriorityJobChangeLock = False
				End If

				' This is the inverse of IsPriorityJobChangeLock and shares its field, so a
				' setting made through one view is visible through the other.
				Return Not CBool(myPriorityJobChangeLock)
			End Get
			Set(ByVal Value As Boolean)
				' Setting the permission True stores "False" as the priority-job lock.
				myPriorityJobChangeLock = Not Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsAddressLock() As Boolean
			Get
				' AddressLock may hold "True"/"False", a number, or one of the address-lock
				' constants: Allow reads as False, FixedAdminAddr and PriorityUserAddr read as True.
				If myAddressLock Is Nothing OrElse myAddressLock.Length = 0 Then
					' An empty value is stored as "False" and then falls through to CBool.
					myAddressLock = False
				End If
				If myAddressLock.Equals(AddressLock_Allow) Then Return False
				If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
				' This point is reached only for text other than the three constants, such as
				' "True", "False" or a number; anything else throws InvalidCastException.
				Return CBool(myAddressLock)
			End Get
			Set(ByVal Value As Boolean)
				' Writes "True" or "False", which replaces any constant stored in the field; for
				' example, setting True turns "PriorityUserAddr" into "True".
				myAddressLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsAddressLock_Permission() As Boolean
			Get
				If myAddressLock Is Nothing OrElse myAddressLock.Length = 0 Then
					myAddressLock = False
				End If
				' This negates IsAddressLock rather than calling CBool, so the constants are
				' honoured: "Allow" gives True and "FixedAdminAddr" gives False.
				Return Not IsAddressLock
			End Get
			Set(ByVal Value As Boolean)
				' Setting the permission True stores "False", and setting it False stores "True";
				' in both cases any earlier constant in the field is lost.
				myAddressLock = Not Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsMagnificationLock() As Boolean
			Get
				If myMagnificationLock Is Nothing OrElse myMagnificationLock.Length = 0 Then
					myMagnificationLock = False
				End If
				' A stored "0" reads as False and "2" as True, following CBool's numeric rule.
				Return CBool(myMagnificationLock)
			End Get
			Set(ByVal Value As Boolean)
				myMagnificationLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsMagnificationLock_Permission() As Boolean
			Get
				If myMagnificationLock Is Nothing OrElse myMagnificationLock.Length = 0 Then
					myMagnificationLock = False
				End If
				' This is the inverse of IsMagnificationLock over the same field, with the same
				' empty-to-"False" write-back.
				Return Not CBool(myMagnificationLock)
			End Get
			Set(ByVal Value As Boolean)
				myMagnificationLock = Not Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsFromAddressLock() As Boolean
			Get
				If myFromAddressLock Is Nothing OrElse myFromAddressLock.Length = 0 Then
					myFromAddressLock = False
				End If
				' FromAddressLock2 is left untouched by this view; only FromAddressLock is parsed.
				Return CBool(myFromAddressLock)
			End Get
			Set(ByVal Value As Boolean)
				myFromAddressLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsFromAddressLock_Permission() As Boolean
			Get
				If myFromAddressLock Is Nothing OrElse myFromAddressLock.Length = 0 Then
					myFromAddressLock = False
				End If
				' This is the inverse of IsFromAddressLock, so an empty field reads as True once
				' it has been set to "False".
				Return Not CBool(myFromAddressLock)
			End Get
			Set(ByVal Value As Boolean)
				myFromAddressLock = Not Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsOverlayLock() As Boolean
			Get
				If myOverlayLock Is Nothing OrElse myOverlayLock.Length = 0 Then
					myOverlayLock = False
				End If
				' This uses the same CBool parsing as the other lock views; Equals reads this
				' view, so an invalid stored overlay value throws during comparison.
				Return CBool(myOverlayLock)
			End Get
			Set(ByVal Value As Boolean)
				myOverlayLock = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsOverlayLock_Permission() As Boolean
			Get
				If myOverlayLock Is Nothing OrElse myOverlayLock.Length = 0 Then
					myOverlayLock = False
				End If
				' This is the inverse of IsOverlayLock, and its setter below stores Not Value, so
				' a permission of True is saved as "False".
				Return Not CBool(myOverlayLock)
			End Get
			Set(ByVal Value As Boolean)
				myOverlayLock = Not Value
			End Set
		End Property
	End Class
End Namespace
