' Converts a permanent weekly-timer admin setting from the V54 data objects into the V72 ones.
' ConvertItem is the entry point: it fills a V72 timer, builds its setting list through
' ConvertList, and fills its lunch-time and overtime parts through ConvertLunchTime and
' ConvertOverTime. Each fill method follows the same pattern: take a destination by reference,
' create it only when it is Nothing, copy field by field, and return it. A caller may therefore
' pass an existing V72 object to update in place, or pass Nothing and use the return value.
Imports V54DeviceAdminParameter = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports V54DeviceAdmin = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Imports V72DeviceAdminParameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports V72DeviceAdmin = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports V72DeviceCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V54toV72.Admin
	Public Class CWeeklyTimer

#Region "ConvertItem"
		' --------------------------------------------------------------------------------
		' [Function]	Convert Permanent WeeklyTimer object
		'
		' [Argument]    source As DataObjectV54.Device.AdminSetting.Permanent.WeeklyTimer   : Source object
		'				dest As DataObjectV72.Device.AdminSetting.Permanent.WeeklyTimer     : Return object
		'
		' [Return]      DataObjectV72.Device.AdminSetting.Permanent.WeeklyTimer             : Return Object
		' --------------------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As V54DeviceAdmin.CWeeklyTimer, _
										   ByRef dest As V72DeviceAdmin.CWeeklyTimer) _
						As V72DeviceAdmin.CWeeklyTimer

			' When dest is Nothing a new timer is created, and because dest is ByRef the caller's
			' variable then points to it as well as the return value.
			If dest Is Nothing Then
				dest = New V72DeviceAdmin.CWeeklyTimer
			End If

			' source is read without a Nothing check, so it and its WeeklyTimerSettingList,
			' LunchTime, OverTime and Permission members must be set.
			With dest
				'Enable/Disable
				.IsEnable = source.IsEnable
				'IList
				If source.WeeklyTimerSettingList.Count = 0 Then
					' An empty source list gets a fresh empty collection, which is also what
					' ConvertList would return, so any items already in dest's list are discarded
					' in both branches.
					.WeeklyTimerSettingList = New V72DeviceAdminParameter.CWeeklyTimerSettingCollection
				Else
					' ConvertList builds a new collection, so dest's list is replaced rather than
					' merged; the lunch-time and overtime objects that follow are instead reused
					' when present, because the current value is passed in as the destination.
					.WeeklyTimerSettingList = _
						ConvertList(source.WeeklyTimerSettingList)
				End If
				'Parameter Item(LunchTime)
				.LunchTime = _
					ConvertLunchTime(source.LunchTime, .LunchTime)
				'Parameter Item(OverTime)
				.OverTime = _
					ConvertOverTime(source.OverTime, .OverTime)
				'Permanent Permission
				With .Permission
					' Only the two print permissions are copied, into the Permission object dest
					' already holds; none is created here, so that object must exist beforehand.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest

		End Function
#End Region

#Region "ConvertList"
		' --------------------------------------------------------------------------------
		' [Function]	Copy List value
		'
		' [Argument]    source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.WeeklyTimerSettingCollection : Source IList
		'
		' [Return]      DataObjectV72.Device.AdminSetting.Permanent.Parameter.WeeklyTimerSettingCollection  : Return IList
		' --------------------------------------------------------------------------------
		Public Shared Function ConvertList(ByVal sourceList As V54DeviceAdminParameter.CWeeklyTimerSettingCollection) _
									As V72DeviceAdminParameter.CWeeklyTimerSettingCollection
			Dim loopCount As Integer = 0
			' A new collection is returned on every call and the source list is only read.
			Dim returnList As New V72DeviceAdminParameter.CWeeklyTimerSettingCollection

			' Items are copied in index order, so source entry 0 becomes result entry 0; for a
			' list of 3 settings the loop runs loopCount 0, 1 and 2 and adds 3 new objects.
			For loopCount = 0 To sourceList.Count - 1

				Dim weekly As New V72DeviceAdminParameter.CWeeklyTimerSetting
				'Enable/Disable
				weekly.IsEnable = sourceList.Item(loopCount).IsEnable
				'Day of the week
				weekly.Week = sourceList.Item(loopCount).Week

				' OnTime and OffTime are filled on the objects the new V72 setting already holds;
				' Enable, GmtDirection, Hour and Minute are each copied unchanged, with no range
				' or unit conversion.
				With weekly
					'ON Time
					With .OnTime
						.Enable = sourceList.Item(loopCount).OnTime.Enable
						.GmtDirection = sourceList.Item(loopCount).OnTime.GmtDirection
						.Hour = sourceList.Item(loopCount).OnTime.Hour
						.Minute = sourceList.Item(loopCount).OnTime.Minute
					End With
					'OFF Time
					With .OffTime
						.Enable = sourceList.Item(loopCount).OffTime.Enable
						.GmtDirection = sourceList.Item(loopCount).OffTime.GmtDirection
						.Hour = sourceList.Item(loopCount).OffTime.Hour
						.Minute = sourceList.Item(loopCount).OffTime.Minute
					End With
				End With

				returnList.Add(weekly)
			Next

			Return returnList
		End Function
#End Region

#Region "ConvertLunchTime"
		' --------------------------------------------------------------------------------
		' [Function]	Convert Parameter LunchTime object
		'
		' [Argument]    source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.LunchTime	: Source object
		'				dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.LunchTime     : Return object
		'
		' [Return]      DataObjectV72.Device.AdminSetting.Permanent.Parameter.LunchTime             : Return Object
		' --------------------------------------------------------------------------------
		Public Shared Function ConvertLunchTime(ByVal source As V54DeviceAdminParameter.CLunchTime, _
												ByRef dest As V72DeviceAdminParameter.CLunchTime) _
						As V72DeviceAdminParameter.CLunchTime

			' An existing V72 lunch-time object is reused when one is given, so only the fields
			' set below change on it.
			If dest Is Nothing Then
				dest = New V72DeviceAdminParameter.CLunchTime
			End If

			With dest
				'Enable/Disable
				.IsEnable = source.IsEnable
				'ON Time
				With .OnTime
					' Hour and Minute are copied as given; nothing here checks their ranges or
					' that OffTime follows OnTime.
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				'OFF Time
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

#Region "ConvertOverTime"
		' --------------------------------------------------------------------------------
		' [Function]	Convert Parameter OverTime object
		'
		' [Argument]    source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.OverTime  : Source object
		'				dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.OverTime    : Return object
		'
		' [Return]      DataObjectV72.Device.AdminSetting.Permanent.Parameter.OverTime            : Return Object
		' --------------------------------------------------------------------------------
		Public Shared Function ConvertOverTime(ByVal source As V54DeviceAdminParameter.COverTime, _
											   ByRef dest As V72DeviceAdminParameter.COverTime) _
						As V72DeviceAdminParameter.COverTime

			' As with lunch time, a passed-in V72 overtime object is updated in place and only a
			' Nothing destination is replaced by a new one.
			If dest Is Nothing Then
				dest = New V72DeviceAdminParameter.COverTime
			End If

			' The password and its enable flag are copied as separate values; nothing here ties
			' IsPasswordEnable to whether Password is set.
			With dest
				'Enable/Disable
				.IsEnable = source.IsEnable
				'Password
				.Password = source.Password
				'Enable/Disable(Password)
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest

		End Function
#End Region

	End Class
End Namespace
