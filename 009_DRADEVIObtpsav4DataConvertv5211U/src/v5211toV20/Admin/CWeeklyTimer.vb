Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity


Namespace v5211toV20.Admin
	Public Class CWeeklyTimer

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' chuyen doi du lieu
			Dim tmpList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList( _
            v5211toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
			Return V23toV20.Admin.CWeeklyTimer.ConvertList(tmpList)
		End Function


		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
            v5211toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                Nothing)
			' When the caller passes no destination, a new v2.0 lunch-time object is created here.
			' Because dest is ByRef, the caller's variable then points at it, and the final step
			' always receives a non-null target.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If
			Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpItem, dest)
		End Function


		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
			' chuyen doi du lieu
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
            v5211toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                Nothing)
			' This is the same guard as for lunch time. A missing dest is replaced by a new v2.0
			' over-time object, which the caller sees through ByRef, before the last conversion
			' writes into it.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If
			Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpItem, dest)
		End Function

	End Class
End Namespace
