' Copies administrator settings from the V31 data objects into the V421 data objects field by
' field: IP filtering ranges for admission and rejection, and the weekly power timer with its day
' entries, lunch break, overtime and print permissions. Each ConvertItem takes an optional
' destination by reference, creates it when it is Nothing, fills it and returns it. The caller
' therefore gets the same object through the argument and the return value. The helper methods
' build or fill the nested V421 objects, and ConvertItem calls them in turn.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV421.Admin

#Region " CIPFiltering"
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
		                                   ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) _
		                                   As DataObjectV421.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			' When a destination is passed in, it is reused and only the fields below are
			' overwritten.
			If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended, not replaced, so a destination that already holds
					' ranges ends up with both sets. For example, 2 existing plus 3 source ranges
					' gives 5. Source order is kept.
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
				End With
				' Rejection uses the same steps as Admission. Both sub-objects of source and dest
				' must be non-null.
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Returns a new V421 range for each call, so the result never shares an instance with
		''' other entries.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim itemTo As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			itemTo = New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With itemTo
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With
			Return itemTo
		End Function
	End Class
#End Region '"CIPFiltering"

#Region " CWeeklyTimer"
	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
		                                   ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) _
		                                   As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
			With dest
				.IsEnable = source.IsEnable
				' Both branches replace the destination's list outright, unlike the IP filtering
				' ranges, which are appended to.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' The existing LunchTime object is passed by reference so it is reused if present.
				' If it is Nothing, the callee creates one, and that object is written back both
				' through the argument and through the assignment.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' Permission is filled in place on the destination's existing object, which must
				' already exist.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertList( _
		 ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
		  As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer
			Dim itemTo As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			Dim listTo As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' The result has one new V421 entry for each source entry, in the same index order. An
			' empty source gives an empty collection.
			For i = 0 To sourceList.Count - 1
				itemTo = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With itemTo
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week
					' OnTime and OffTime on the new entry are filled in place and copy the same
					' four fields, including the GMT direction, unchanged.
					With .OnTime
						.Enable = sourceList.Item(i).OnTime.Enable
						.GmtDirection = sourceList.Item(i).OnTime.GmtDirection
						.Hour = sourceList.Item(i).OnTime.Hour
						.Minute = sourceList.Item(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(i).OffTime.Enable
						.GmtDirection = sourceList.Item(i).OffTime.GmtDirection
						.Hour = sourceList.Item(i).OffTime.Hour
						.Minute = sourceList.Item(i).OffTime.Minute
					End With
				End With
				listTo.Add(itemTo)
			Next

			Return listTo
		End Function

		Public Shared Function ConvertLunchTime( _
		 ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
		 ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
		  As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Like ConvertItem, it creates the destination only when none is given and otherwise
			' overwrites the fields of the given object.
			If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

		Public Shared Function ConvertOverTime( _
		 ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
		 ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) _
		  As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
			With dest
				.IsEnable = source.IsEnable
				' The password is carried over as stored, together with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function
	End Class
#End Region '"CWeeklyTimer"

End Namespace
