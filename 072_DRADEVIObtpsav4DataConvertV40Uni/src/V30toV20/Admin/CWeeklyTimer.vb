' Converts weekly-timer settings, their per-day setting collection, and lunch-time and overtime
' parameters from V30 to V20. Each conversion goes first to a temporary V23 object, then to V20.
' For the three single-object conversions, the caller's ByRef dest is created here when it is
' Nothing, before the V23-to-V20 converter runs. The list conversion returns whatever the second
' hop builds. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V30toV20.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' Convert CWeeklyTimer to V20 CWeeklyTimer
		''' </summary>
		''' <param name="source">V30 CWeeklyTimer</param>
		''' <returns>V20 CWeeklyTimer</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
									   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
								   ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

			Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = source
			' The V23 target is Nothing, so the V30-to-V23 hop must create the intermediate timer
			' itself.
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tempSource, tempDest)
			' The V20 dest is created only after the first hop returns, so an exception in that
			' hop leaves the caller's variable untouched. Because dest is ByRef, the new object
			' also becomes the caller's.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If

			' At this point dest is never Nothing, so the final hop always receives an existing
			' V20 timer to work with.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tempValue, dest)

		End Function

		''' <summary>
		''' Convert CWeeklyTimerSettingCollection to V20 CWeeklyTimerSettingCollection
		''' </summary>
		''' <param name="sourceList">V30 CWeeklyTimerSettingCollection</param>
		''' <returns>V20 CWeeklyTimerSettingCollection</returns>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Unlike the single-object conversions, no V20 target is passed in here. The V20
			' collection comes entirely from the V23-to-V20 ConvertList.
			Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tempList)

		End Function

		''' <summary>
		''' Convert CLunchTime to V20 CLunchTime
		''' </summary>
		''' <param name="source">V30 CLunchTime</param>
		''' <returns>V20 CLunchTime</returns>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
									   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
								   ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

			Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tempSource, tempDest)
			' When the caller passes Nothing, a new V20 lunch-time object is assigned back through
			' the ByRef parameter. The second hop therefore never receives a null target.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tempValue, dest)

		End Function

		''' <summary>
		''' Convert COverTime to V20 COverTime
		''' </summary>
		''' <param name="source">V30 COverTime</param>
		''' <returns>V20 COverTime</returns>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
									   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
								   ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

			Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = source
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tempSource, tempDest)
			' The overtime conversion uses the same guard as ConvertLunchTime. It runs after the
			' V23 intermediate is built, so a Nothing dest is replaced with a new V20 object that
			' the caller also receives.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If

			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tempValue, dest)

		End Function

	End Class
End Namespace
