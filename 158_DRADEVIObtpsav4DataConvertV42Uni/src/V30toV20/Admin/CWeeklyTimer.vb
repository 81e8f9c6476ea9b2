Imports DRADEVIO.bt.psa.v4.DataConvertV42

Namespace V30toV20.Admin
	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			' The local is named v2, which hides the v2 namespace in this method. That is why the
			' final call spells out syrivo.psa.v2.
			Dim v2 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
			' A missing dest is created here so the V23-to-V20 step always writes into an object.
			' Because dest is ByRef, the caller receives the new instance.
			If dest Is Nothing Then
				dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v2, dest)
		End Function
		Public Shared Function ConvertList(ByVal sourceList As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim sourceListV23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
			' No local named v2 exists in this method, so the short v2 namespace prefix still
			' resolves.
			Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(sourceListV23)
		End Function
		''' <summary>
		''' Convert V30 LuchTime to V20 LuchTime.
		''' </summary>
		''' <param name="source">Source for convert</param>
		''' <param name="dest">Destination object</param>
		''' <returns>Return dest value that copy value from source.</returns>
		Public Overloads Shared Function ConvertLunchTime(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' The V23 lunch-time object is built without a destination. dest is filled only by the
			' final step.
			Dim v4tov23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
			' This follows the same rule as ConvertItem: an empty dest is replaced with a new
			' lunch-time object that the caller also sees.
			If dest Is Nothing Then
				dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If
			Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v4tov23, dest)
		End Function
		''' <summary>
		''' Convert V30 OverTime to V20 OverTime.
		''' </summary>
		''' <param name="source">Source for convert</param>
		''' <param name="dest">Destination object</param>
		''' <returns>Return dest value that copy value from source.</returns>
		Public Shared Function ConvertOverTime(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim v4tov23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
			' An empty overtime dest is created here as well, so the final step never gets
			' Nothing.
			If dest Is Nothing Then
				dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			End If
			Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v4tov23, dest)
		End Function
	End Class
End Namespace
