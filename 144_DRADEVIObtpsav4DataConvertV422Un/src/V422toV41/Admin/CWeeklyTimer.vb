' Converts a V422 weekly timer admin setting into its V41 counterpart, one field group at a time.
' ConvertItem is the entry point: it fills or creates the destination, then hands the schedule
' list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime.
' Each of those helpers follows the same pattern: create the object if it is Nothing, fill it, and
' return that same object. Fields with matching names are copied as they stand, with no value
' mapping.
Namespace V422toV41.Admin
	Public Class CWeeklyTimer
		' ========================================================================
		' 処理概要 : OBJ422からOBJ41へ変換
		' 引　数　 : objSource – OBJ422 CWeeklyTimerオブジェクト
		' 　　　　 : objDest   – OBJ41 CWeeklyTimerオブジェクト
		' 戻り値　 : OBJ41 CWeeklyTimerオブジェクト
		' 備　考　 : 
		' ========================================================================
		Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
			Dim Tmp As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

			' dest is ByRef, so when the caller passes Nothing the new instance is also written
			' back to the caller's variable; the returned object and dest are the same reference.
			If dest Is Nothing Then
				dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				'   Activate 
				.IsEnable = source.IsEnable

				'   WeeklyTimerSettingList 
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				'	LunchTime
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				'	OverTime
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'	Permission
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With

			Tmp = dest
			Return Tmp

		End Function

		' ========================================================================
		' 処理概要 : OBJ422からOBJ41へ変換
		' 引　数　 : objSource – OBJ422 CWeeklyTimerSettingオブジェクト
		' 　　　　 : objDest   – OBJ41 CWeeklyTimerSettingオブジェクト
		' 戻り値　 : OBJ41 CWeeklyTimerSettingオブジェクト
		' 備　考　 : 
		' ========================================================================
		Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim Tmp As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim List As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


			List = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Builds a new collection with one new setting per source entry, in source order; for
			' example, three source entries at indexes 0 to 2 give three new items at the same
			' positions. An empty source skips the loop and returns an empty collection.
			For i = 0 To sourceList.Count - 1
				dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

				With dest

					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week

					'	OnTime
					With .OnTime
						.Enable = sourceList(i).OnTime.Enable
						.GmtDirection = sourceList(i).OnTime.GmtDirection
						.Hour = sourceList(i).OnTime.Hour
						.Minute = sourceList(i).OnTime.Minute
					End With

					'	OffTime
					With .OffTime
						.Enable = sourceList(i).OffTime.Enable
						.GmtDirection = sourceList(i).OffTime.GmtDirection
						.Hour = sourceList(i).OffTime.Hour
						.Minute = sourceList(i).OffTime.Minute
					End With

				End With

				List.Add(dest)
			Next

			Tmp = List
			Return Tmp

		End Function

		' ========================================================================
		' 処理概要 : OBJ422からOBJ41へ変換
		' 引　数　 : objSource – OBJ422 CLunchTimeオブジェクト
		' 　　　　 : objDest   – OBJ41 CLunchTimeオブジェクト
		' 戻り値　 : OBJ41 CLunchTimeオブジェクト
		' 備　考　 : 
		' ========================================================================
		Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
			Dim Tmp As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then
				dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If

			' source and its OnTime and OffTime are read without checks, so all of them must be
			' non-null.
			With dest
				.IsEnable = source.IsEnable

				'	OnTime
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With

				'	OffTime
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With

			End With

			Tmp = dest
			Return Tmp

		End Function

		' ========================================================================
		' 処理概要 : OBJ422からOBJ41へ変換
		' 引　数　 : objSource – OBJ422 COverTimeオブジェクト
		' 　　　　 : objDest   – OBJ41 COverTimeオブジェクト
		' 戻り値　 : OBJ41 COverTimeオブジェクト
		' 備　考　 : 
		' ========================================================================
		Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
			Dim Tmp As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If

			' Only the enable flag, the password and the password-enable flag are transferred, and
			' the password value is copied unchanged.
			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Tmp = dest
			Return Tmp

		End Function


	End Class
End Namespace
