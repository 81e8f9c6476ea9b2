' Copies a weekly timer admin setting from the V5.12s data object model into the V5.0 model.
' ConvertItem is the entry point. It fills dest (creating it when Nothing), copies the enable
' flag, builds the per-day list through ConvertList, passes the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime, and then copies the two permission flags. The helpers are
' public and keep no state, so each can also be called on its own. ConvertItem and the two part
' converters update an existing destination object in place, while ConvertList always builds a new
' collection.
Option Strict On

Namespace V512stoV50.Admin
	''' <summary>
	''' CWeeklyTimerを変換するためのクラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer

		''' <summary>
		''' オブジェクトの値を変換し返します
		''' </summary>
		''' <param name="source">変換元のCWeeklyTimerオブジェクト</param>
		''' <param name="dest">変換先のCWeeklyTimerオブジェクト</param>
		''' <returns>変換したCWeeklyTimerオブジェクト</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the new object is also stored back
            ' into the caller's variable. Otherwise the caller's existing object is overwritten
            ' field by field and returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
			With dest

				.IsEnable = source.IsEnable

				'====週（7日間）分の設定=================================================
				If source.WeeklyTimerSettingList.Count = 0 Then
                    ' The list property is replaced rather than added to in both branches, so any
                    ' entries dest held before are dropped. The source list is not checked for
                    ' Nothing: if it is Nothing, the Count test above throws a
                    ' NullReferenceException before either branch runs.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(sourceList:=source.WeeklyTimerSettingList)
                End If

				'====昼休み=============================================================
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source:=source.LunchTime, dest:=.LunchTime)

				'====残業================================================================
                .OverTime = CWeeklyTimer.ConvertOverTime(source:=source.OverTime, dest:=.OverTime)

				'===允可========================================================================================
				With .Permission
					' Permission is not created here. The two flags are written into whatever
					' Permission object dest already holds, so that object must not be Nothing or
					' the assignment throws.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With
            Return dest
        End Function

		''' <summary>
		''' CWeeklyTimerSettingCollectionに変換する
		''' </summary>
		''' <param name="sourceList">入力情報</param>
		''' <returns>出力情報</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim count As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' For an empty source the loop runs from 0 To -1 and never executes, so an empty
            ' collection is returned. Each source entry produces exactly one new V50 entry,
            ' appended in the same order, so index n of the result matches index n of the source.
            ' A 7-day source gives 7 entries.
            For count = 0 To sourceList.Count - 1
                ' sourceItem holds the new V50 entry being filled, not a source element. Creating
                ' a fresh instance on each pass keeps the entries from sharing one object.
                sourceItem = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With sourceItem
                    .IsEnable = sourceList.Item(count).IsEnable
                    .Week = sourceList.Item(count).Week

                    ' OnTime and OffTime are filled in place on the objects the new entry already
                    ' carries. Enable, GmtDirection, Hour and Minute are copied as they are, with
                    ' no range checks and no time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList.Item(count).OnTime.Enable
                        .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                        .Hour = sourceList.Item(count).OnTime.Hour
                        .Minute = sourceList.Item(count).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(count).OffTime.Enable
                        .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                        .Hour = sourceList.Item(count).OffTime.Hour
                        .Minute = sourceList.Item(count).OffTime.Minute
                    End With
                End With
                destList.Add(value:=sourceItem)
            Next
            Return destList
        End Function

		''' <summary>
		''' CLunchTimeに変換する
		''' </summary>
		''' <param name="source">入力情報</param>
		''' <param name="dest">出力情報</param>
		''' <returns>出力情報</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same reuse-or-create rule as ConvertItem: an existing LunchTime in dest keeps its
            ' identity and only its values change.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
			With dest
				.IsEnable = source.IsEnable

				' On and off times pass through unchanged. Nothing here validates Hour or Minute.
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
		''' COverTimeに変換する
		''' </summary>
		''' <param name="source">入力情報</param>
		''' <param name="dest">出力情報</param>
		''' <returns>出力情報</returns>
		''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same reuse-or-create rule. Only the enable flag, the password and the password
            ' switch are copied, and the password is transferred as stored.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

	End Class
End Namespace
