' Converts network IP filtering settings and weekly timer settings from the V322 admin data
' objects into their V71 counterparts. Each ConvertItem fills a caller-supplied destination, or
' creates one when it is Nothing, and returns it. Nested parts are delegated to ConvertList and,
' for the weekly timer, to ConvertLunchTime and ConvertOverTime, which follow the same
' fill-or-create pattern. The list helpers always build new objects.
Namespace V322toV71.Admin

	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
			ByRef dest As DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As DataObjectV71.Device.AdminSetting.Network.CIPFiltering

			' The same counter is reused for both the Admission and Rejection loops, and each loop
			' resets it.
			Dim intWork As Integer = 0

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.AdminSetting.Network.CIPFiltering
			End If

			' The Admission and Rejection objects are written into, not created, so they come from
			' the destination instance.
			With dest

				'------------------------------------------------------------------------------
				'　更新アクセス制限：確定
				'------------------------------------------------------------------------------
				''更新アクセス制限
				With .Admission

					'更新アクセス制限設定
					.IsEnable = source.Admission.IsEnable

					'IPアドレス範囲（開始）
					'IPアドレス範囲（終了）
					For intWork = 0 To source.Admission.AddressRangeList.Count - 1
						' Ranges are appended to whatever the destination list already holds, and
						' source order is kept. If a destination that already has ranges is passed
						' in, those stay in front, and converting twice into the same object
						' doubles the list.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intWork)))
					Next intWork

				End With

				'------------------------------------------------------------------------------
				'　発信アクセス制限：確定
				'------------------------------------------------------------------------------
				''発信アクセス制限
				With .Rejection

					'発信アクセス制限設定
					.IsEnable = source.Rejection.IsEnable

					'IPアドレス範囲（開始）
					'IPアドレス範囲（終了）
					For intWork = 0 To source.Rejection.AddressRangeList.Count - 1
						' Uses the same append rule as the Admission list. An empty source list
						' adds nothing and leaves the destination list as it was.
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intWork)))
					Next intWork

				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Builds a new V71 range for each call, so destination entries never share objects with
		''' one another or with the source.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim dest As New DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			dest.Index = source.Index			'インデックス
			dest.StartAddress = source.StartAddress	'開始アドレス
			dest.EndAddress = source.EndAddress		'終了アドレス

			Return dest
		End Function

	End Class

	Public Class CWeeklyTimer

		'------------------------------------------------------------------------------
		'　機能：変換処理
		'　引数：source  　：　変換元(S2ｅｒｖ:3.2.2)
		'　　　：dest  　：　変換先
		'　戻値：CWeeklyTimer　：　変換先
		'------------------------------------------------------------------------------
		Public Overloads Shared Function ConvertItem(ByVal source _
				As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
				ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) _
				As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

			' The same fill-or-create rule applies here: an existing destination keeps any
			' property not assigned below.
			If dest Is Nothing Then
				dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest

				'------------------------------------------------------------------------------
				'　ウィークリータイマー設定：確定		Weekly timer Setting
				'------------------------------------------------------------------------------
				'ウィークリータイマー設定			Weekly timer Setting
				.IsEnable = source.IsEnable

				'------------------------------------------------------------------------------
				'　機械設定方法：コピー
				'------------------------------------------------------------------------------
				'タイマー設定					Weekly timer Setting
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				'------------------------------------------------------------------------------
				'ランチタイマー					Lunch Time
				'ランチタイマー設定
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				'------------------------------------------------------------------------------
				'オーバータイマー
				'オーバータイマー
				'パスワードを設定
				'パスワード
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'------------------------------------------------------------------------------
				'タイマー動作中の利用制限			Permission
				'[Fax]
				'[Pcからの印刷]
				'パーミッション
				With .Permission
					' Permission is written into the destination's existing object, which is not
					' created here.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest

		End Function

		'------------------------------------------------------------------------------
		'　機能：変換処理
		'　引数：source  　：　変換元(S2ｅｒｖ:3.2.2)
		'　戻値：CWeeklyTimerSettingCollection　：　変換済コレクション
		'------------------------------------------------------------------------------
		Public Shared Function ConvertList(ByVal source _
				As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
				As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim i As Integer = 0
			Dim dest As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' One V71 setting is produced per source item in the same order. With zero items the
			' loop body never runs and an empty collection is returned.
			For i = 0 To source.Count - 1
				' Declared with New inside the loop, so each iteration gets a fresh object and no
				' two list entries share a reference.
				Dim work As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With work
					'方針
					.IsEnable = source.Item(i).IsEnable
					.Week = source.Item(i).Week
					With .OnTime
						.Enable = source.Item(i).OnTime.Enable
						.GmtDirection = source.Item(i).OnTime.GmtDirection
						.Hour = source.Item(i).OnTime.Hour
						.Minute = source.Item(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = source.Item(i).OffTime.Enable
						.GmtDirection = source.Item(i).OffTime.GmtDirection
						.Hour = source.Item(i).OffTime.Hour
						.Minute = source.Item(i).OffTime.Minute
					End With
				End With
				dest.Add(work)
			Next i

			Return dest

		End Function

		''' <summary>
		''' OnTime and OffTime are written into the existing sub-objects of dest. Only the LunchTime
		''' object itself is created when missing.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source _
			As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
			ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
			As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				'方針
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

		Public Shared Function ConvertOverTime(ByVal source _
			As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
			ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) _
			As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				'方針
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest

		End Function
	End Class

End Namespace
