' Copies weekly timer, lunch time and overtime settings from the V5211 admin parameter objects
' into their V521 counterparts, field by field, without changing any value. The weekly timer list
' is rebuilt as a new collection. The lunch time and overtime converters fill a caller-supplied
' destination when one is given and create one otherwise. The methods share no state, so they can
' be called in any order.
Namespace V5211toV521.Admin
Public Class CWeeklyTimer

#Region "WeeklyTimer"
	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
	As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim i As Integer = 0
		Dim resultList As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim result As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
		' Items are converted in source order, so index i in the result matches index i in the
		' source. An empty source yields an empty collection, and a Nothing source fails on the
		' Count access.
		For i = 0 To sourceList.Count - 1
			result = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With result
				.IsEnable = sourceList(i).IsEnable
				.Week = sourceList(i).Week
				' The on and off times are written into the sub-objects the new setting already
				' holds rather than replacing them.
				With .OnTime
					.Enable = sourceList(i).OnTime.Enable
					.GmtDirection = sourceList(i).OnTime.GmtDirection
					.Hour = sourceList(i).OnTime.Hour
					.Minute = sourceList(i).OnTime.Minute
				End With
				With .OffTime
					.Enable = sourceList(i).OffTime.Enable
					.GmtDirection = sourceList(i).OffTime.GmtDirection
					.Hour = sourceList(i).OffTime.Hour
					.Minute = sourceList(i).OffTime.Minute
				End With
			End With
			resultList.Add(result)
		Next
		Return resultList
	End Function
#End Region
#Region "LunchTime"
	Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
		' Because dest is ByRef, a freshly created object is also handed back through the caller's
		' variable. An existing dest is overwritten in place and returned as the same instance.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
		End If
		With dest
			.IsEnable = source.IsEnable
			With .OnTime
				.Enable = source.OnTime.Enable
				.GmtDirection = source.OnTime.GmtDirection
				.Hour = source.OnTime.Hour
				.Minute = source.OnTime.Minute
			End With
			With .OffTime
				.Enable = source.OffTime.Enable
				.GmtDirection = source.OffTime.GmtDirection
				.Hour = source.OffTime.Hour
				.Minute = source.OffTime.Minute
			End With
		End With
		Return dest
	End Function
#End Region
#Region "OverTime"
	Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
	ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
		' This follows the same reuse-or-create rule as the lunch time converter; only the enable
		' flag, the password and its enable flag are copied.
		If dest Is Nothing Then
			dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
		End If
		With dest
			.IsEnable = source.IsEnable
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With
		Return dest
	End Function
#End Region

End Class
End Namespace
