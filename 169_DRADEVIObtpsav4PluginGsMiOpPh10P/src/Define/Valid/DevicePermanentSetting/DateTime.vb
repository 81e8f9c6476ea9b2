' Validates a device's permanent date/time setting against a definition object. Each clock field,
' each time-zone offset part and the summer-time enable flag and value are checked in turn, and
' each failing item is recorded under its DATE_TIME key. The result is True only when no item was
' recorded.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Constant.Fixed

Namespace Define.Valid.DevicePermanentSetting
'********************************************************************************
'*    DESC      : 日時
'*    CREATE 　 : 2017/03/10
'********************************************************************************
Public Class DateTime
	Inherits Check.CommonCheck

	''' <summary>
	''' Keeps no state of its own but Validater.ErrorLists, which it empties first. Errors left on
	''' that list by an earlier call are lost, so callers must read the list before validating
	''' again.
	''' </summary>
	Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV345.Device.AdminSetting.Permanent.CDateTimeSetting _
	 , ByVal objDefObject As Define.Objects.DevicePermanentSetting.CDateTime) As Boolean

		'エラー判定後、エラーメッセージをリストに詰め込む際の順番を制御する為、共通クラスで事前クリアしたErrorLists()をここでクリアする。
		Validater.ErrorLists.Clear()

		'CSM管理、AdminSettingの項目&初期値定義 チェックオブジェクト割り当て
		With objCheckObject

			'-------------------------------------------------------
			' 日時
			'-------------------------------------------------------

			With .ComDateTime

				' The checks run in a fixed order and none stops at a failure, so the list holds
				' every failing item in this order.
				If Not (chkDefineItem(.Year, objDefObject.Time.Year)) Then setErrorItem(DATE_TIME.Time_Year)
				If Not (chkDefineItem(.Month, objDefObject.Time.Month)) Then setErrorItem(DATE_TIME.Time_Month)
				If Not (chkDefineItem(.Day, objDefObject.Time.Day)) Then setErrorItem(DATE_TIME.Time_Day)
				If Not (chkDefineItem(.Hour, objDefObject.Time.Hour)) Then setErrorItem(DATE_TIME.Time_Hour)
				If Not (chkDefineItem(.Minute, objDefObject.Time.Minute)) Then setErrorItem(DATE_TIME.Time_Minute)

				With .TimeZone2
					If Not (chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection)) Then setErrorItem(DATE_TIME.Time_TimeZone2_GmtDirection)
					If Not (chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour)) Then setErrorItem(DATE_TIME.Time_TimeZone2_Hour)
					If Not (chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute)) Then setErrorItem(DATE_TIME.Time_TimeZone2_Minute)
				End With

			End With

			'-------------------------------------------------------
			' サマータイム設定
			'-------------------------------------------------------

			With .SummerTime

				If Not (chkDefineItem(.Enable, objDefObject.SummerTime.Enable)) Then setErrorItem(DATE_TIME.SummerTime_Enable)
				If Not (chkDefineItem(.Value, objDefObject.SummerTime.Value)) Then setErrorItem(DATE_TIME.SummerTime_Value)

			End With

		End With

		'エラーリストが０件以上の場合はFalseを返却
		If Validater.ErrorLists.Count > 0 Then

			' One recorded item is enough to return False; for example, a failing Minute alone
			' gives False.
			Return False

		End If

		Return True

	End Function
End Class
End Namespace
