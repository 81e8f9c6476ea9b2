' Copies weekly timer settings from the V65 data model into the model behind the DataV73 alias,
' which imports the V74 object namespace. ConvertItem fills a caller-supplied destination, or a
' new one if none is given. It hands the per-day list to ConvertList and the lunch-time and
' over-time blocks to ConvertLunchTime and ConvertOverTime. It passes the destination's current
' sub-objects to those helpers so that existing instances are filled in place. Every value is
' copied unchanged; nothing is range-checked or remapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DataV65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DataV71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports DataV73 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataConvertV65 = DRADEVIO.bt.psa.v4.DataConvertV74
Imports DataConvertV68 = DRADEVIO.bt.psa.v4.DataConvertV74

Namespace V65toV74.Admin
	''' <summary>
	''' ウィークリータイマー変換クラス
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' CWeeklyTimerを変換する
		''' </summary>
		''' <param name="source">元データ</param>
		''' <param name="dest">変換後データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertItem(source As DataV65.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataV73.Device.AdminSetting.Permanent.CWeeklyTimer) As DataV73.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, a destination created here is also handed back through the
			' caller's variable, as well as through the return value.
			If (dest Is Nothing) Then
				dest = New DataV73.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If


			With dest
				.IsEnable = source.IsEnable

				' An empty source list gets a fresh empty collection. ConvertList would also
				' return a new empty collection for zero items, so both branches leave the same
				' shape.
				If (source.WeeklyTimerSettingList.Count() = 0) Then
					.WeeklyTimerSettingList = New DataV73.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					' The result replaces whatever list dest already held; no existing entries are
					' merged or kept.
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If

				' LunchTime
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

				' OverTime
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				' Permission
				With .Permission
					' The Permission object is not created here. dest.Permission must already
					' exist, or this With block fails.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' CWeeklyTimerSettingCollectionを変換する
		''' </summary>
		''' <param name="sourceList">元データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertList(sourceList As DataV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataV73.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Builds a brand-new collection on every call, with one new entry per source item in
			' the same order. For example, 7 source entries give entries 0 to 6 here.
			Dim i As Integer = 0
			Dim dest As DataV73.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			dest = New DataV73.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			' With Count = 0 the range is 0 To -1, so the loop body never runs and an empty
			' collection is returned.
			For i = 0 To sourceList.Count - 1

				' A new setting object is made for each item, so no two destination entries share
				' an instance.
				Dim wks As New DataV73.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

				wks.IsEnable = sourceList.Item(i).IsEnable
				wks.Week = sourceList.Item(i).Week

				With wks
					' OnTime and OffTime are filled inside the new setting's own sub-objects,
					' which must already exist once the setting is constructed.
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

				dest.Add(wks)

			Next

			Return dest
		End Function

		''' <summary>
		''' CLunchTimeを変換する
		''' </summary>
		''' <param name="source">元データ</param>
		''' <param name="dest">変換後データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertLunchTime(source As DataV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataV73.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataV73.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' As in ConvertItem, a missing destination is created and also returned through the
			' ByRef parameter. An existing destination is overwritten field by field.
			If (dest Is Nothing) Then
				dest = New DataV73.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If

			With dest
				.IsEnable = source.IsEnable

				' The OnTime and OffTime sub-objects of dest are not created here; they must
				' already exist.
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
		''' COverTimeを変換する
		''' </summary>
		''' <param name="source">元データ</param>
		''' <param name="dest">変換後データ</param>
		''' <returns>変換後データ</returns>
		Public Shared Function ConvertOverTime(source As DataV65.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataV73.Device.AdminSetting.Permanent.Parameter.COverTime) As DataV73.Device.AdminSetting.Permanent.Parameter.COverTime
			' The over-time password and its enable flag are copied exactly as stored in the
			' source, with no transformation.
			If (dest Is Nothing) Then
				dest = New DataV73.Device.AdminSetting.Permanent.Parameter.COverTime()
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
