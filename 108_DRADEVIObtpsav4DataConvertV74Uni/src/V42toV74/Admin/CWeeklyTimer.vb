' Copies a V42 weekly timer admin setting into its V74 counterpart, field by field, without
' changing any values. ConvertItem is the entry point. It copies the enable and permission flags
' itself and hands the schedule list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item converters take the target by reference, create
' it when it is Nothing, fill it and return it. A caller can therefore pass an existing V74 object
' to fill, or pass Nothing and use the return value.
Option Strict Off
Option Explicit On

Namespace V42toV74.Admin
	''' <summary>
	''' CWeeklyTimerクラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer
		''' <summary>
		''' 余計な情報を削除して、余計な情報を付与します
		''' </summary>
		''' <param name="source">余計な情報を削除する情報</param>
		''' <param name="dest">余計な情報を付与する情報</param>
		''' <returns>余計な情報を付与する情報</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
																   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, a newly created object also replaces the caller's Nothing
			' variable, not only the returned value.
			If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

			With dest


				.IsEnable = source.IsEnable
				' Both branches replace dest's list with a new collection, so any entries already
				' in dest are discarded. source.WeeklyTimerSettingList must not be Nothing,
				' because Count is read on it.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' Passing dest's own LunchTime lets ConvertLunchTime fill the existing object when
				' there is one and create one otherwise; the returned object is then stored back.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' V2.1.0.0 CHG カラー免許不足 start
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
				' V2.1.0.0 CHG カラー免許不足 end

			End With

			Return dest
		End Function

		''' <summary>
		''' リストの古い情報から新しい情報へコンバートする
		''' </summary>
		''' <param name="sourceList">コンバート元リスト</param>
		''' <returns>コンバート先リスト</returns>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim lstSub As Integer = 0

			Dim newBoxList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Builds a fresh V74 entry for each source entry in index order, so three source
			' entries give three target entries at positions 0 to 2.
			For lstSub = 0 To sourceList.Count - 1
				Dim newItem As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With newItem
					.IsEnable = sourceList(lstSub).IsEnable
					.Week = sourceList(lstSub).Week
					' OnTime and OffTime are filled in place on the new entry, so the V74 setting
					' must provide them once constructed.
					With .OnTime
						.Enable = sourceList(lstSub).OnTime.Enable
						.GmtDirection = sourceList(lstSub).OnTime.GmtDirection
						.Hour = sourceList(lstSub).OnTime.Hour
						.Minute = sourceList(lstSub).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(lstSub).OffTime.Enable
						.GmtDirection = sourceList(lstSub).OffTime.GmtDirection
						.Hour = sourceList(lstSub).OffTime.Hour
						.Minute = sourceList(lstSub).OffTime.Minute
					End With
				End With
				newBoxList.Add(newItem)
			Next

			Return newBoxList

		End Function

		''' <summary>
		''' ランチタイムを古い情報から新しい情報へコンバートする
		''' </summary>
		''' <param name="source">コンバート元情報</param>
		''' <returns>コンバート先情報</returns>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
																   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

		' V1.4.5.1 COPY_件数超過設定機能
		''' <summary>
		''' オーバータイムを古い情報から新しい情報へコンバートする
		''' </summary>
		''' <param name="source">コンバート元情報</param>
		''' <returns>コンバート先情報</returns>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
																   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

			With dest

				' The password is copied exactly as stored in the source, together with its enable
				' flag.
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable

			End With

			Return dest
		End Function

	End Class

End Namespace
