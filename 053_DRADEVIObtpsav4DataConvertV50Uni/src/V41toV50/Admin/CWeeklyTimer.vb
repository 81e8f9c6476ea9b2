' Converts a V41 weekly-timer admin setting into its V50 form by copying it field by field.
' ConvertItem fills a V50 object, using the caller's object when one is given and creating one
' when not. It hands the timer list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. Those two follow the same reuse-or-create rule, so nested
' objects the destination already holds are updated in place and not replaced. The source and its
' nested parts are read without null checks, so they must all be set.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V41toV50.Admin
Public Class CWeeklyTimer

	''' <summary>
	''' dest is ByRef, so when the caller passes Nothing, the newly created object is written back
	''' to the caller's variable as well as returned. Passing an existing object updates it in
	''' place.
	''' </summary>
	Public Shared Function ConvertItem( _
			ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer _
			, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
		) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

		If dest Is Nothing Then
			dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
		End If

		With dest

			.IsEnable = source.IsEnable

			' Both branches replace the destination's list and never merge with it. ConvertList
			' would also return an empty collection for Count 0, because its loop runs from 0 to
			' -1 and so runs no times.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = _
					New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If

			' The destination's current LunchTime is passed in so that it is reused. If it is
			' Nothing, ConvertLunchTime creates one, and the result is assigned back to the
			' property.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

			.OverTime = ConvertOverTime(source.OverTime, .OverTime)

			' Only FaxPrint and PcPrint are carried over. They are written into whatever
			' Permission object dest already holds.
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With

		End With

		Return dest
	End Function


	'--------------------------------------------------------------------------------------------------
	' [ｸﾗｽ]           CWeeklyTimer
	' [ﾒｿｯﾄﾞ名]      Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As  DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
	' [機能]         ﾘｽﾄコピー
	' [ﾊﾟﾗﾒｰﾀ]     in ：sourceList ｺﾋﾟｰ元ﾘｽﾄ
	'                   out：なし
	'                   ret：なし
	' [戻り値]       dataCollection 作成したﾘｽﾄ
	' [機能説明]      
	' [備考]         
	'--------------------------------------------------------------------------------------------------
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As  DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		' The result is always a new collection, holding one new V50 item per source item in the
		' same order. Source items are read by index on each access, and none is reused.
		Dim iCnt As Integer = 0
		Dim dataCollection As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
		Dim data As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


		dataCollection = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


		' Index 0 to Count - 1 keeps the source order. For example, 3 source entries give indices
		' 0, 1 and 2 and a 3-item result.
		For iCnt = 0 To sourceList.Count - 1

			' A fresh item is created on each pass so that no two entries in the result share an
			' object.
			data = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			With data

				.IsEnable = sourceList.Item(iCnt).IsEnable
				.Week = sourceList.Item(iCnt).Week

				'自動スリープ 
				With .OnTime
					' The OnTime and OffTime blocks each copy the same four fields: Enable,
					' GmtDirection, Hour and Minute. The values are copied as is, with no range
					' check or time-zone adjustment.
					.Enable = sourceList.Item(iCnt).OnTime.Enable
					.GmtDirection = sourceList.Item(iCnt).OnTime.GmtDirection
					.Hour = sourceList.Item(iCnt).OnTime.Hour
					.Minute = sourceList.Item(iCnt).OnTime.Minute
				End With

				'ｽﾘｰﾌﾟからの復帰
				With .OffTime
					.Enable = sourceList.Item(iCnt).OffTime.Enable
					.GmtDirection = sourceList.Item(iCnt).OffTime.GmtDirection
					.Hour = sourceList.Item(iCnt).OffTime.Hour
					.Minute = sourceList.Item(iCnt).OffTime.Minute
				End With

			End With

            dataCollection.Add(data)

        Next

        Return dataCollection

    End Function


    '--------------------------------------------------------------------------------------------------
    ' [ｸﾗｽ]           CWeeklyTimer
    ' [ﾒｿｯﾄﾞ名]     Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
    ' [機能]          ﾘｽﾄｺﾋﾟｰ
    ' [ﾊﾟﾗﾒｰﾀ] in :source ｺﾋﾟｰ元
    '          out:dest   ｺﾋﾟｰ先
    '          ret: -
    ' [戻り値]        dest
    ' [機能説明]      -
    ' [備考]          -
    '--------------------------------------------------------------------------------------------------

	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

		' This uses the same reuse-or-create pattern as ConvertItem. A passed-in object has its
		' fields overwritten, and any other state on it is kept.
		If dest Is Nothing Then
			dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
		End If


		With dest

			.IsEnable = source.IsEnable

			'開始時刻 
			With .OnTime
				' Start and end times are copied independently, with no check that the start comes
				' before the end.
				.Enable = source.OnTime.Enable
				.GmtDirection = source.OnTime.GmtDirection
				.Hour = source.OnTime.Hour
				.Minute = source.OnTime.Minute
			End With

			'終了時刻
			With .OffTime
				.Enable = source.OffTime.Enable
				.GmtDirection = source.OffTime.GmtDirection
				.Hour = source.OffTime.Hour
				.Minute = source.OffTime.Minute
			End With

		End With

		Return dest

	End Function

    '--------------------------------------------------------------------------------------------------
    ' [ｸﾗｽ]           CWeeklyTimer
    ' [ﾒｿｯﾄﾞ名]     Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
    ' [機能]          ﾘｽﾄｺﾋﾟｰ
    ' [ﾊﾟﾗﾒｰﾀ] in :source ｺﾋﾟｰ元
    '          out:dest   ｺﾋﾟｰ先
    '          ret: -
    ' [戻り値]        dest
    ' [機能説明]      -
    ' [備考]          -
    '--------------------------------------------------------------------------------------------------
	 Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

        ' This also reuses dest when it is given. The password is copied as stored, with no
        ' transformation.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime()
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
