' Copies a V41 weekly timer admin setting into the V53 object model. ConvertItem reuses the
' destination it is given or creates one. It then copies the enable flag and replaces the setting
' list with one built by ConvertList. Lunch time and overtime are filled through ConvertLunchTime
' and ConvertOverTime, and the two print permission flags are copied last. The lunch and overtime
' helpers receive the destination's current sub-objects, so existing ones are updated in place and
' missing ones are created.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Namespace V41toV53.Admin
	Public Class CWeeklyTimer

		'*********************************************************************************
		'['  Class Name: WeeklyTimer
		'[    Explanation Serial Data
		'[ 
		'['  History
		'[   DRADEVIO.bt.psa.v4.DataConvertV53-00     2008.02.04     New
		'*********************************************************************************
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

			' Because dest is ByRef, an object created here also replaces the caller's Nothing
			' variable, so the caller's variable and the return value refer to the same object.
			If IsNothing(dest) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' Both branches replace any list already held by dest. Count is read first, so the
				' source list must not be Nothing. For Count 0 the result is a new empty
				' collection, the same as ConvertList would return.
				If (source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime is passed in so an existing object is filled in place. If
				' it is Nothing the helper creates one, and the returned object is assigned back
				' either way; OverTime on the next line works the same.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				'insert s
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
				'insert e
			End With

			Return dest

		End Function

		''' <summary>
		''' Builds a new collection holding one V53 setting per source item, in source order; three
		''' source entries give entries at indices 0, 1 and 2, and an empty source runs the loop
		''' zero times.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			For i = 0 To sourceList.Count - 1
				' A fresh item on each pass keeps the entries independent; reusing one object
				' would add the same reference every time.
				destItem = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With destItem
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week
					' OnTime and OffTime are filled without a Nothing check, so a newly created
					' V53 setting must already hold both.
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
				destList.Add(destItem)
			Next

			Return destList
		End Function

		''' <summary>
		''' Creates dest if it is Nothing, then copies the enable flag and the enable, GMT
		''' direction, hour and minute of both the on and the off time.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If IsNothing(dest) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				.IsEnable = source.IsEnable
				'insert s
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				'insert e
				'insert s
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With
				'insert e
			End With

			Return dest

		End Function

		''' <summary>
		''' Copies the password value unchanged together with both enable flags; no other overtime
		''' field is set.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
			If IsNothing(dest) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest

		End Function

	End Class ' WeeklyTimer
End Namespace ' DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V41toV53.Admin
