' Converts a weekly timer admin setting from the V512s data object model into the V54 one by
' copying it field by field. ConvertItem is the entry point. It copies the enable and permission
' flags itself and hands the setting list, the lunch time and the overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item converters take a ByRef destination, create it
' when it is Nothing, fill it in place and return it, while the list converter always builds a new
' collection. No source object or nested source object is checked for Nothing, so all of them must
' be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports ACW = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports ACWP = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace V512stoV54.Admin
	Public Class CWeeklyTimer
		''' <summary>
		''' The existing dest and its Permission child are reused, so any member not copied here
		''' keeps its previous value; when dest is Nothing the new instance is also written back to
		''' the caller's variable.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As ACW.CWeeklyTimer, ByRef dest As V54.CWeeklyTimer) As V54.CWeeklyTimer
			If dest Is Nothing Then
                dest = New V54.CWeeklyTimer()
            End If
			With dest
				.IsEnable = source.IsEnable
				' The collection is cast to CollectionBase only to read Count, so it must derive
				' from that type; an empty source gives a fresh empty list.
				If CType(source.WeeklyTimerSettingList, System.Collections.CollectionBase).Count = 0 Then
					.WeeklyTimerSettingList = New V54.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime and OverTime are passed in so they are updated in place
				' when present, and the result is assigned back in case they were Nothing.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
			End With
			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As ACWP.CWeeklyTimerSettingCollection) As V54.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim listItem As V54.Parameter.CWeeklyTimerSetting

            Dim _List As New V54.Parameter.CWeeklyTimerSettingCollection()
			' Entries are copied by index, so a source of three settings yields three settings in
			' the same order; OnTime and OffTime must already exist on a newly constructed
			' setting.
			For i = 0 To CType(sourceList, System.Collections.CollectionBase).Count - 1
				listItem = New V54.Parameter.CWeeklyTimerSetting()
				With listItem
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week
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
				_List.Add(listItem)
			Next
			Return _List
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As ACWP.CLunchTime, ByRef dest As V54.Parameter.CLunchTime) As V54.Parameter.CLunchTime
			If dest Is Nothing Then
                dest = New V54.Parameter.CLunchTime()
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

		Public Shared Function ConvertOverTime(ByVal source As ACWP.COverTime, ByRef dest As V54.Parameter.COverTime) As V54.Parameter.COverTime
			If dest Is Nothing Then
                dest = New V54.Parameter.COverTime()
            End If
			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function
    End Class
End Namespace
