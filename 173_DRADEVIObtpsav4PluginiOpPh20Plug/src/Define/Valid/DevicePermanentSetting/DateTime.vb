' Checks a date-time setting against a matching definition object field by field: clock fields,
' GMT offset and summer-time values. Each failing field's DATE_TIME constant key goes to
' setErrorItem, and the result is read from the shared Validater.ErrorLists.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DateTimeObj = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting.CDateTime
Imports val = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed.DATE_TIME

Namespace Define.Valid.DevicePermanentSetting
	Public Class DateTime
		Inherits CommonCheck

		''' <summary>
		''' <para>日時設定情報(CDateTimeSetting)の各データの内容チェック(メソッドをまとめている)を行う</para>
		''' </summary>
		''' <param name="objCheckObject">検査対象オブジェクト:日時設定情報</param>
		''' <returns>チェック結果:チェックエラー、データなしエラーなし(True)／あり(False)</returns>
		Public Shared Function Valids(ByVal objCheckObject As CDateTimeSetting, _
									  ByVal objDefObject As DateTimeObj) As Boolean
			' The error list is shared, so it is cleared first; otherwise entries from an earlier
			' call would make this call return False.
			Validater.ErrorLists.Clear()

			With objCheckObject
				With .ComDateTime
					' A failed check does not stop later ones, so one call records every failing
					' field.
					If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
						setErrorItem(val.Time_Year)
					End If

					If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
						setErrorItem(val.Time_Month)
					End If

					If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
						setErrorItem(val.Time_Day)
					End If

					If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
						setErrorItem(val.Time_Hour)
					End If

					If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
						setErrorItem(val.Time_Minute)
					End If

					' These Hour and Minute values are the time-zone offset, compared with the
					' definition's TimeZone2, not the clock time.
					With .TimeZone2
						If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
							setErrorItem(val.Time_TimeZone2_GmtDirection)
						End If

						If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
							setErrorItem(val.Time_TimeZone2_Hour)
						End If

						If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
							setErrorItem(val.Time_TimeZone2_Minute)
						End If
					End With
				End With

				' SummerTime belongs to the outer setting object, not ComDateTime.
				With .SummerTime
					If Not chkDefineItem(.Enable, objDefObject.SummerTime.Enable) Then
						setErrorItem(val.SummerTime_Enable)
					End If

					If Not chkDefineItem(.Value, objDefObject.SummerTime.Value) Then
						setErrorItem(val.SummerTime_Value)
					End If
				End With

			End With
			' For example, failing only Month and SummerTime.Value leaves two entries and returns
			' False; those entries are still in the list after return.
			If Validater.ErrorLists.Count > 0 Then
				Return False
			End If

			Return True
		End Function

	End Class
End Namespace
