' Converts weekly timer settings from the V54 model to the V2.0 model, covering the timer object
' itself, its setting collection, and its lunch time and overtime parameters. Every method runs
' the same three-stage chain, V54 to V30, V30 to V23, then V23 to V20, and passes Nothing as the
' destination to the first two stages. The three single-object methods also make sure a V20
' destination exists before the last stage, which the list method does not. Because dest is ByRef,
' the caller's variable ends up holding that destination object.
Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject020 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Namespace V54toV20.Admin
''' <summary>
''' Holds only Shared functions and no fields; each method is a self-contained pipeline, so the four
''' can be called in any order.
''' </summary>
Public Class CWeeklyTimer

	''' ******************************************************************************
	''' <summary>
	'''      変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject020.Device.AdminSetting.Permanent.CWeeklyTimer) _
		As DataObject020.Device.AdminSetting.Permanent.CWeeklyTimer

		'DataObjectV5→DataObjectV3
		Dim wtV30 As DataObject030.Device.AdminSetting.Permanent.CWeeklyTimer = _
			DataConvertV54.UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

		'DataObjectV3→DataObjectV2.3
		Dim wtV23 As DataObject023.Device.AdminSetting.Permanent.CWeeklyTimer = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(wtV30, Nothing)

		'DataObjectV2.3→DataObjectV2.0
		If dest Is Nothing Then
			' When the caller passes Nothing, a default V20 CWeeklyTimer is made here so the final
			' stage always receives an object to fill. Since dest is ByRef, the caller sees this
			' new instance even if it ignores the return value.
			dest = New DataObject020.Device.AdminSetting.Permanent.CWeeklyTimer()
		End If

		' The V23 to V20 stage receives the V23 intermediate and the now non-null dest, and
		' whatever it returns is passed back as is.
		Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(wtV23, dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''      コレクションの変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' ******************************************************************************
	Public Shared Function ConvertList(ByVal sourceList As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
		As DataObject020.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		'DataObjectV5→DataObjectV3
		Dim listV30 As DataObject030.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
			DataConvertV54.UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

		'DataObjectV3→DataObjectV2.3
		Dim listV23 As DataObject023.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(listV30)

		'DataObjectV2.3→DataObjectV2.0
		Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(listV23)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''      ランチタイムの変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' ******************************************************************************
	Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
											ByRef dest As DataObject020.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
											As DataObject020.Device.AdminSetting.Permanent.Parameter.CLunchTime

		'DataObjectV5→DataObjectV3
		Dim ltV30 As DataObject030.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
			DataConvertV54.UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

		'DataObjectV3→DataObjectV2.3
		Dim ltV23 As DataObject023.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(ltV30, Nothing)

		'DataObjectV2.3→DataObjectV2.0
		If dest Is Nothing Then
			' Follows the same rule as ConvertItem: a missing lunch time destination is replaced
			' by a new V20 CLunchTime before the last stage, and the caller's variable is updated
			' through ByRef.
			dest = New DataObject020.Device.AdminSetting.Permanent.Parameter.CLunchTime()
		End If

		' At every stage the lunch time conversion lives on that stage's CWeeklyTimer class, so
		' all three stages are reached through the same class name.
		Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ltV23, dest)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''      残業時間の変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' ******************************************************************************
	Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
										   ByRef dest As DataObject020.Device.AdminSetting.Permanent.Parameter.COverTime) _
										   As DataObject020.Device.AdminSetting.Permanent.Parameter.COverTime

		'DataObjectV5→DataObjectV3
		Dim otV30 As DataObject030.Device.AdminSetting.Permanent.Parameter.COverTime = _
			DataConvertV54.UnityToUnity.V54toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

		'DataObjectV3→DataObjectV2.3
		Dim otV23 As DataObject023.Device.AdminSetting.Permanent.Parameter.COverTime = _
			DataConvertV54.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(otV30, Nothing)

		'DataObjectV2.3→DataObjectV2.0
		If dest Is Nothing Then
			' A missing overtime destination gets a new V20 COverTime here, so the caller can pass
			' Nothing and read the result from either dest or the return value.
			dest = New DataObject020.Device.AdminSetting.Permanent.Parameter.COverTime()
		End If

		' Returns the final stage's result for the overtime value built from otV23.
		Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(otV23, dest)

	End Function

End Class
End Namespace
