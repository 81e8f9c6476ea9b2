' Holds one user-authentication record: three sub-objects (user setting, counter and
' authentication data) plus edit-state, counter-clear and display flags. Copy duplicates the
' sub-objects through their own Copy methods and carries every flag across. Equals compares only
' the three sub-objects and the counter-clear text, so two records that differ only in edit state
' or display flag are equal. A set of predicates groups the edit-flag values into entry, edited,
' error, existing and deleted states. SetDefault resets the setting, counter and flags in place
' but leaves UserAuthData as it is.
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
	''' <summary>
	''' One user record: settings, counters and card or biometric login data, plus an edit state and
	''' a display flag used while editing.
	''' </summary>
	<XmlType(Namespace:="DataObjectV5211.Device.UserAuth")>
	Public Class CUserInfo
		''' <summary>ユーザー認証ユーザー設定</summary>
		Private myAuthUserSetting As New CAuthUserSetting
		''' <summary>ユーザー認証カウンター</summary>
		Private myAuthCounter As New CAuthCounter
		''' <summary>ユーザー認証データ</summary>
		Private myUserAuthData As New CUserAuthData
		''' <summary>編集状態</summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered
		''' <summary>カウンタークリアフラグ</summary>
		Private myExecuteCounterClear As String = False.ToString
		''' <summary>画面に表示するフラグ</summary>
		Private myIsDisplay As Boolean = True

		'---------------------------------------------------------------------
		' property 
		'---------------------------------------------------------------------
		''' <summary>ユーザー認証ユーザー設定へアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property AuthUserSetting() As CAuthUserSetting
			Get
				Return myAuthUserSetting
			End Get
			Set(ByVal Value As CAuthUserSetting)
				myAuthUserSetting = Value
			End Set
		End Property
		''' <summary>ユーザー認証カウンターへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property AuthCounter() As CAuthCounter
			Get
				Return myAuthCounter
			End Get
			Set(ByVal Value As CAuthCounter)
				myAuthCounter = Value
			End Set
		End Property
		''' <summary>ユーザー認証データへアクセスする</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property UserAuthData() As CUserAuthData
			Get
				Return myUserAuthData
			End Get
			Set(ByVal Value As CUserAuthData)
				myUserAuthData = Value
			End Set
		End Property
		''' <summary>内部処理用（編集用）：作成あるいは削除 e.g. 10進から16進への変換、IDとセットで使用</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property EditFlag() As CEnumDefine.EEditFlag
			Get
				Return myEditFlag
			End Get
			Set(ByVal Value As CEnumDefine.EEditFlag)
				myEditFlag = Value
			End Set
		End Property
		''' <summary>ユーザApplication実行時のCounterクリア実行</summary>
		''' <value></value>
		''' <returns></returns>
		Public Property ExecuteCounterClear() As String
			Get
				Return myExecuteCounterClear
			End Get
			Set(ByVal Value As String)
				myExecuteCounterClear = Value
			End Set
		End Property

		'---------------------------------------------------------------------
		' constructer
		'---------------------------------------------------------------------
		Sub New()
		End Sub
		''' <summary>
		''' The sub-objects are duplicated, so later edits to the copy's setting, counter or
		''' authentication data do not reach this record. The flags and the counter-clear text are
		''' copied as values.
		''' </summary>
		Public Function Copy() As CUserInfo
			Dim objInfo As New CUserInfo

			With objInfo
				.AuthUserSetting = Me.AuthUserSetting.Copy()
				.AuthCounter = Me.AuthCounter.Copy()
				.UserAuthData = Me.UserAuthData.Copy()
				.EditFlag = Me.EditFlag
				.ExecuteCounterClear = Me.ExecuteCounterClear
				.IsDisplayValue = Me.IsDisplayValue
			End With

			Return objInfo
		End Function
		''' <summary>
		''' objInfo must not be Nothing, because its members are read without a check. Each
		''' sub-object's own Equals decides its part of the result.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CUserInfo) As Boolean
			With objInfo
				If Not (AuthUserSetting.Equals(.AuthUserSetting)) Then Return False
				If Not (AuthCounter.Equals(.AuthCounter)) Then Return False
				If Not (UserAuthData.Equals(.UserAuthData)) Then Return False
				' The flag is compared as text, so "True" and "true" differ even though
				' IsExecuteCounterClear reads both as True.
				If Not (ExecuteCounterClear.Equals(.ExecuteCounterClear)) Then Return False
			End With
			Return True
		End Function

		'---------------------------------------------------------------------
		' public 
		'---------------------------------------------------------------------
		Public Sub SetDefault()
			' The setting and counter objects are reset in place, so any reference to them held
			' elsewhere sees the defaults.
			myAuthUserSetting.SetDefault()
			myAuthCounter.SetDefault()
			' Going back to NotRegistered makes IsEntry, IsEdited, IsError, IsExist and IsDeleted
			' all return False.
			myEditFlag = CEnumDefine.EEditFlag.NotRegistered
			myExecuteCounterClear = False.ToString
			myIsDisplay = True
		End Sub
		''' <summary>
		''' Registered counts as an entry alongside the three pending-edit states. Every other
		''' value, including NotRegistered and both error states, does not.
		''' </summary>
		Public Function IsEntry() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted, CEnumDefine.EEditFlag.Registered
					Return True
				Case Else
					Return False
			End Select
		End Function
		''' <summary>
		''' Uses the same set as IsEntry without Registered, so a stored record that has not been
		''' touched is not reported as edited.
		''' </summary>
		Public Function IsEdited() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function
		Public Function IsError() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function
		Public Function IsExist() As Boolean
			' Or evaluates both sides, which is harmless here because both only read myEditFlag. A
			' record in an error state therefore exists even though it is not an entry.
			Return IsEntry() Or IsError()
		End Function
		''' <summary>
		''' Deleted is also counted by IsEntry and IsEdited, so a record marked for deletion still
		''' exists and still counts as edited.
		''' </summary>
		Public Function IsDeleted() As Boolean
			Select Case myEditFlag
				Case CEnumDefine.EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML; the string property
		''' ExecuteCounterClear is what gets serialized.
		''' </summary>
		<XmlIgnore()>
		Public Property IsExecuteCounterClear() As Boolean
			Get
				' CBool reads the "True" or "False" text written by the setter, in any letter
				' case. Text that is neither a Boolean nor a number makes it throw
				' InvalidCastException.
				Return CBool(Me.myExecuteCounterClear)
			End Get
			Set(ByVal Value As Boolean)
				' Stores Boolean.ToString, so the serialized text is always "True" or "False" when
				' it is set through this property.
				Me.myExecuteCounterClear = Value.ToString
			End Set
		End Property
		''' <summary>
		''' 表示フラグ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<XmlIgnore()>
		Public Property IsDisplayValue() As Boolean
			Get
				' The display flag is not written to XML and is ignored by Equals, but Copy
				' carries it over and SetDefault restores it to True.
				Return Me.myIsDisplay
			End Get
			Set(ByVal value As Boolean)
				Me.myIsDisplay = value
			End Set
		End Property
	End Class
End Namespace
