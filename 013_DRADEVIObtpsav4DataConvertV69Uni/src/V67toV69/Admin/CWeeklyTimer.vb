' Converts a V67 weekly timer restriction setting into its V69 form by copying values field by
' field. ConvertItem is the entry point. It fills the destination, hands the per-day timer list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, and then
' copies the permission flags. Each helper that takes a dest creates it only when it is Nothing
' and also returns it, so a caller can either pass an object to fill or pass Nothing and use the
' return value.
Option Strict On
Imports System.Collections.Generic


Namespace V67toV69.Admin
    ''' <summary>
    ''' CALENDAR予約 制限時間帯 クラスコンバーター
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 旧データ -> 新データ 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer,
            ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing its variable also receives the new
            ' object. An existing object is filled in place, and any member this method does not
            ' assign keeps its previous value.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                '◆制限設定
                .IsEnable = source.IsEnable
                ' 制限時間帯コレクション
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' 変換元で制限リストがアイテムを持っていない場合は、既定値を設定する
                    .WeeklyTimerSettingList = New v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList always builds a new collection, so a list already on dest is
                    ' replaced rather than merged, in either branch.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' 昼休み時間帯
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' 残業
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' LunchTime and OverTime were filled above from the sub-objects dest already held.
                ' Visual Basic writes a ByRef property argument back after the call, so an
                ' existing instance is updated and a new one is created only where dest held
                ' Nothing.
                With .Permission

                    ' Permission itself is not replaced. Only its two print flags are copied into
                    ' the object dest already holds, so it must exist at this point.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With

            End With

            Return dest

        End Function

		''' <summary>
		''' 旧データ -> 新データ 変換（List）
		''' </summary>
		''' <param name="sourceList">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim intLoop As Integer = 0
			Dim _ConvertItem As bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' A new collection is created on every call, so the result never shares a list object
			' with an earlier destination. An empty source gives an empty collection.
			_ConvertItem = New bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Entries are converted in source order and none are skipped, including disabled ones.
			' For example, three source entries give three converted entries, with index i of the
			' result coming from index i of sourceList.
			For intLoop = 0 To sourceList.Count - 1
				' 区分
				Dim _ConvertList As New bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting With
				{
                    .IsEnable = sourceList(intLoop).IsEnable,
                    .Week = sourceList(intLoop).Week
                }

                ' The V67 and V69 time objects are different types, so they are copied member by
                ' member. Enable, GmtDirection, Hour and Minute pass through unchanged, without
                ' range checks.
                With _ConvertList.OnTime

                    .Enable = sourceList(intLoop).OnTime.Enable
                    .GmtDirection = sourceList(intLoop).OnTime.GmtDirection
                    .Hour = sourceList(intLoop).OnTime.Hour
                    .Minute = sourceList(intLoop).OnTime.Minute

                End With

                With _ConvertList.OffTime

                    .Enable = sourceList(intLoop).OffTime.Enable
                    .GmtDirection = sourceList(intLoop).OffTime.GmtDirection
                    .Hour = sourceList(intLoop).OffTime.Hour
                    .Minute = sourceList(intLoop).OffTime.Minute

                End With
                _ConvertItem.Add(_ConvertList)

            Next intLoop

            Return _ConvertItem

        End Function

        ''' <summary>
        ''' 旧データ -> 新データ 変換（制限時間帯 昼休み）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' ConvertItem passes its current LunchTime here, so an existing instance is filled
            ' rather than replaced.
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable

                ' 区分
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
		''' 旧データ -> 新データ 変換（制限時間帯 残業）
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

			If (dest Is Nothing) Then
				dest = New v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest

				' The password is copied as stored, together with its enable flag, so the V69
				' overtime block keeps the same value and switch.
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable

			End With

			Return dest

		End Function

	End Class

End Namespace
