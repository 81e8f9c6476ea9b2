' Converts a V74 weekly timer admin setting into its V60 form by copying each value across
' unchanged. ConvertItem fills the destination, or creates it when none is given. It rebuilds the
' weekly schedule list through ConvertList and hands lunch time and overtime to ConvertLunchTime
' and ConvertOverTime. It passes those two the destination's current sub-objects, so existing
' instances are filled in place. Each method that takes dest ByRef creates it when it is Nothing,
' so the caller's variable also ends up pointing at the filled object.
Imports SourceV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DestV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V74toV60.Admin
	Public Class CWeeklyTimer
		''' <summary>オブジェクトのメンバーに値をセットする処理</summary>
		''' <param name="source">変換元オブジェクト(V74)</param>
		''' <param name="dest">変換先オブジェクト(V60)、省略可能</param>
		''' <returns>変換先オブジェクト(V60)</returns>
		Public Shared Function ConvertItem(ByVal source As SourceV74.Device.AdminSetting.Permanent.CWeeklyTimer _
		  , ByRef dest As DestV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DestV60.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, a newly created object is also handed back through the
			' caller's variable, not only through the return value.
			If dest Is Nothing Then
				dest = New DestV60.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' The destination list is always replaced, never merged: an empty source gives a
				' fresh empty V60 collection, otherwise ConvertList builds a new one.
				If(source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New DestV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' Passing .LunchTime ByRef lets ConvertLunchTime fill the existing object, or
				' create one when the property is Nothing; assigning the return value stores that
				' same object back.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is used as found on the destination and is not created here, unlike
				' lunch time and overtime.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>コレクションの変換</summary>
		Public Shared Function ConvertList(ByVal sourceList As SourceV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
		  ) As DestV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The index runs from 0 to Count - 1, so an empty source list gives an empty result. A
			' source list of Nothing is not handled here.
			Dim i As Integer = 0
			' Each call returns a new collection with one V60 entry per source entry, in the same
			' order; for example, three source days give three items.
			Dim destList As New DestV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			For i = 0 To sourceList.Count - 1
				Dim item As New DestV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With item
					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week
					' OnTime and OffTime are the sub-objects the new V60 item already holds. Their
					' enable flag, GMT direction, hour and minute are copied without range checks.
					With .OnTime
						.Enable = sourceList(i).OnTime.Enable
						.GmtDirection = sourceList(i).OnTime.GmtDirection
						.Hour = sourceList(i).OnTime.Hour
						.Minute = sourceList(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(i).OffTime.Enable
						.GmtDirection = sourceList(i).OffTime.GmtDirection
						.Hour = sourceList(i).OffTime.Hour
						.Minute = sourceList(i).OffTime.Minute
					End With
				End With
				destList.Add(item)
			Next

			Return destList
		End Function

		''' <summary>ランチタイムの変換</summary>
		Public Shared Function ConvertLunchTime(ByVal source As SourceV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
		  , ByRef dest As DestV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DestV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same create-when-Nothing rule as ConvertItem; the on and off times are copied field
			' by field exactly as in ConvertList.
			If dest Is Nothing Then
				dest = New DestV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

		''' <summary>残業時間の変換</summary>
		Public Shared Function ConvertOverTime(ByVal source As SourceV74.Device.AdminSetting.Permanent.Parameter.COverTime _
		  , ByRef dest As DestV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DestV60.Device.AdminSetting.Permanent.Parameter.COverTime
			' The password and its enable flag are carried over as they are, with no reformatting.
			If dest Is Nothing Then
				dest = New DestV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
