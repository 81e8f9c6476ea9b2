' Converts the V66 weekly timer admin setting into its V61 counterpart, copying values field by
' field. ConvertItem is the entry point. It fills an existing or new V61 object, hands the
' schedule list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, then copies the fax and PC print permissions itself. ConvertItem,
' ConvertLunchTime and ConvertOverTime each take an optional destination ByRef, create it when
' Nothing, fill it and also return it. Callers can therefore either update an object in place or
' assign the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace V66toV61.Admin
	Public Class CWeeklyTimer

		'CWeeklyTimerの変換
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
			' When dest is Nothing a fresh V61 object is created, and because dest is ByRef the
			' caller's variable receives it too; otherwise the existing object is overwritten in
			' place.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

			With dest
				.IsEnable = source.IsEnable
				' An empty source list gets a new empty V61 collection instead of a ConvertList
				' call; in both branches the previous destination list is replaced, never merged.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current destination sub-object is passed in so it is reused when present,
				' and the returned instance is assigned back in case a new one had to be created.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		'ArrayListの変換()
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Builds a brand-new V61 collection with one newly created item per source entry, kept
			' in source order.
			Dim i As Integer = 0

			Dim collection As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim item As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			For i = 0 To sourceList.Count - 1
				item = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With item
					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week
					' On and off times are each copied as four separate values (enabled flag, GMT
					' direction, hour, minute) into the time objects the new item exposes.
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
				collection.Add(item)
			Next
			Return collection
		End Function

		'CLunchTimeの変換
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same reuse-or-create pattern as ConvertItem; the lunch on and off times are copied
			' value by value.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

		'COverTimeの変換
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
			' The password and its enable flag are carried over as they are, with no
			' transformation between the versions.
			If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function

	End Class
End Namespace
