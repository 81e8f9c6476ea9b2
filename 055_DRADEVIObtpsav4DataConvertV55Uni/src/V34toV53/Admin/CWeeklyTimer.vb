' Converts the weekly timer settings from v34 to v53. ConvertItem copies the enable flag and
' permissions and swaps in a new settings collection built by ConvertList. It hands the lunch-time
' and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which fill the destination's
' existing objects or create new ones when they are Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV53.Common
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53.Admin
Public Class CWeeklyTimer
	''' <summary>
	''' WeeklyTimer変換コンバータ
	''' </summary>
	''' <param name="source">コピー元WeeklyTimer</param>
	''' <param name="dest">コピー先WeeklyTimer</param>
	''' <returns>コピー先WeeklyTimer(変更前のコピー先WeeklyTimerと同じインスタンス)</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As V34.Device.AdminSetting.Permanent.CWeeklyTimer _
	 , ByRef dest As V53.Device.AdminSetting.Permanent.CWeeklyTimer) _
	 As V53.Device.AdminSetting.Permanent.CWeeklyTimer

		' A Nothing dest is replaced by a new object, which the caller's ByRef variable also
		' receives.
		If dest Is Nothing Then
			dest = New V53.Device.AdminSetting.Permanent.CWeeklyTimer
		End If

		With dest
			.IsEnable = source.IsEnable
			' The destination list is always replaced, never merged. An empty source gives a new
			' empty collection, and otherwise ConvertList builds one, so any entries dest held
			' before are dropped.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If
			' The destination's current sub-object is passed in and the result is assigned back,
			' so an existing instance is reused and a missing one is created.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With
		End With

		Return dest
	End Function

	''' <summary>
	''' WeeklyTimerSettingコレクション変換コンバータ
	''' </summary>
	''' <param name="source">コピー元CWeeklyTimerSettingCollection</param>
	''' <returns>コピー先CWeeklyTimerSettingCollection</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertList(ByVal source As V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
	 As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim no As Integer = 0
		Dim settingList As New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim dest As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
		' For an empty source the loop does not run and an empty collection is returned.
		For no = 0 To source.Count - 1
			' Each source entry yields a new setting with its day, enable flag and on and off
			' times, added in the same index order.
			dest = New V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With dest
				.IsEnable = source(no).IsEnable
				.Week = source(no).Week
				With .OnTime
					.Enable = source(no).OnTime.Enable
					.GmtDirection = source(no).OnTime.GmtDirection
					.Hour = source(no).OnTime.Hour
					.Minute = source(no).OnTime.Minute
				End With
				With .OffTime
					.Enable = source(no).OffTime.Enable
					.GmtDirection = source(no).OffTime.GmtDirection
					.Hour = source(no).OffTime.Hour
					.Minute = source(no).OffTime.Minute
				End With
			End With
			settingList.Add(dest)
		Next
		Return settingList
	End Function

	''' <summary>
	'''  LunchTime変換コンバータ
	''' </summary>
	''' <param name="source">コピー元LunchTime</param>
	''' <param name="dest">コピー先LunchTime</param>
	''' <returns>コピー先LunchTime</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertLunchTime(ByVal source As V34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
	 , ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
	 As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime

		' The lunch-time object is created only when dest is Nothing. The on and off times are
		' then written into its existing sub-objects.
		If dest Is Nothing Then
			dest = New V53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
	'''  OverTime変換コンバータ
	''' </summary>
	''' <param name="source">コピー元OverTime</param>
	''' <param name="dest">コピー先OverTime</param>
	''' <returns>コピー先OverTime</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertOverTime(ByVal source As V34.Device.AdminSetting.Permanent.Parameter.COverTime _
	 , ByRef dest As V53.Device.AdminSetting.Permanent.Parameter.COverTime) _
	 As V53.Device.AdminSetting.Permanent.Parameter.COverTime

		If dest Is Nothing Then
			dest = New V53.Device.AdminSetting.Permanent.Parameter.COverTime
		End If

		With dest
			.IsEnable = source.IsEnable
			' The password and its enable flag are copied unchanged, with no conversion.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With

		Return dest
	End Function
End Class
End Namespace
