' Copies a V42 weekly timer setting into the V67 object model, field by field. ConvertItem fills
' either a V67 timer passed in by the caller or a newly created one. It rebuilds the per-day
' schedule list through ConvertList and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each of those helpers reuses the sub-object already on
' dest when there is one. Because dest is passed ByRef, a Nothing argument is replaced in the
' caller's variable as well as being returned.
Namespace V42toV67.Admin
	''' <summary>
	''' 週間タイマーに関連する項目を定義するクラスです。
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="source">変換元のデータオブジェクト。</param>
		''' <param name="dest">変換先のデータオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem _
 (ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer _
 ) As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
			' When the caller passes Nothing, a new V67 timer is created, and because dest is
			' ByRef the caller's variable now refers to it as well.
			If dest Is Nothing Then
				dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' Count is read before either branch runs, so source.WeeklyTimerSettingList has to
				' be non-Nothing. An empty source gets a fresh empty V67 collection instead of a
				' call to ConvertList.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					' The list on dest is replaced, not merged, so any entries it held before are
					' dropped.
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime on dest is passed so ConvertLunchTime can overwrite it in
				' place. Assigning the return value back stores the new object that gets created
				' when the property was Nothing.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written through in place rather than reallocated, so
				' dest.Permission has to be non-Nothing at this point.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="sourceList">変換元の引数がコレクションであるオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim idx As Integer = 0
			Dim dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' A new collection is built on every call, so the result never shares its list
			' instance with an earlier result.
			dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			' With Count 0 the upper bound is -1 and the body never runs, so an empty collection
			' is returned. With 7 source entries, 7 V67 entries are produced in the same order.
			For idx = 0 To sourceList.Count - 1 '元のコレクション内のCWeeklyTimerSettingオブジェクト数だけループ
				Dim wk As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				wk = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

				With wk
					.IsEnable = sourceList.Item(idx).IsEnable
					.Week = sourceList.Item(idx).Week

					' OnTime and OffTime on the newly constructed setting are filled in place, so
					' they must be non-Nothing straight after construction.
					With .OnTime
						.Enable = sourceList.Item(idx).OnTime.Enable
						.GmtDirection = sourceList.Item(idx).OnTime.GmtDirection
						.Hour = sourceList.Item(idx).OnTime.Hour
						.Minute = sourceList.Item(idx).OnTime.Minute
					End With

					With .OffTime
						.Enable = sourceList.Item(idx).OffTime.Enable
						.GmtDirection = sourceList.Item(idx).OffTime.GmtDirection
						.Hour = sourceList.Item(idx).OffTime.Hour
						.Minute = sourceList.Item(idx).OffTime.Minute
					End With
				End With

				' Entries are appended in source order, so index idx in the result matches index
				' idx in the source.
				dest.Add(wk)
			Next

			Return dest
		End Function

		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="source">変換元のデータオブジェクト。</param>
		''' <param name="dest">変換先のデータオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime _
			(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
		As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' As in ConvertItem, a Nothing dest is replaced by a new object that the caller also
			' receives through ByRef.
			If dest Is Nothing Then
				dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

		''' <summary>
		''' 指定されたオブジェクトを指定された型に変換します。
		''' </summary>
		''' <param name="source">変換元のデータオブジェクト。</param>
		''' <param name="dest">変換先のデータオブジェクト。</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime _
		(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) _
	As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			' A Nothing dest is replaced by a new object in the same way; the password value is
			' copied unchanged with no transformation.
			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
