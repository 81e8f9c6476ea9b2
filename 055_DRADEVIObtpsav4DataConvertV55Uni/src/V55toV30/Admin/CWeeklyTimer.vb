' Converts a V55 weekly timer setting into its V30 counterpart by copying it field by field.
' ConvertItem drives the work: it fills or creates the destination, builds a fresh V30 schedule
' collection through ConvertList, and hands the lunch time and over time parts to ConvertLunchTime
' and ConvertOverTime, which use the same create-if-missing pattern. Nothing is shared between
' calls: each method reads only its source argument and writes only its destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V55toV30.Admin
	Public Class CWeeklyTimer
		''' <summary>
		''' copy CWeeklyTimer from V55 to V30.
		''' </summary>
		''' <param name="source">object of V55</param>
		''' <param name="dest">object of V30</param>
		''' <returns>object of V30</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' The destination is ByRef, so when the caller passes Nothing, its own variable ends
			' up holding the new object as well as the return value. An existing object is updated
			' in place and keeps any members not assigned here.
			If dest Is Nothing Then
				dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			End If


			With dest
				.IsEnable = source.IsEnable


				' Either branch replaces the destination's list outright, so entries already in a
				' reused destination are dropped rather than merged. An empty source gives an
				' empty V30 collection.
				If 0 = source.WeeklyTimerSettingList.Count Then
					.WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If


				' Passing the destination's property ByRef makes VB read it into a temporary and
				' write it back after the call, so a missing LunchTime is created and stored
				' there; the returned reference is then assigned again.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				.OverTime = ConvertOverTime(source.OverTime, .OverTime)


				' Only the two print permissions are copied; other members of the destination's
				' Permission keep their values.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' copy WeeklyTimerSettingCollection from V55 to V30.
		''' </summary>
		''' <param name="sourceList">object list of V55</param>
		''' <returns>converted object list of V30</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0

			Dim ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim CWeeklyTimerSettingCollection As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			' A new V30 setting is built for each source entry and appended, so ret has the same
			' count in the same order: for three source entries, indexes 0, 1 and 2 become ret
			' items 0, 1 and 2. An empty source skips the loop and yields an empty collection.
			For i = 0 To sourceList.Count - 1 Step 1
				CWeeklyTimerSettingCollection = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


				With CWeeklyTimerSettingCollection
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week

					' On and off times carry the same four members, copied one to one with no
					' change to hour, minute or GMT direction.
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


				ret.Add(CWeeklyTimerSettingCollection)
			Next

			Return ret
		End Function

		''' <summary>
		''' copy LunchTime from V55 to V30.
		''' </summary>
		''' <param name="source">object of V55.</param>
		''' <param name="dest">object of V30</param>
		''' <returns>objecto of V30</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same ByRef create-if-missing rule as ConvertItem; an existing lunch time object is
			' overwritten field by field.
			If dest Is Nothing Then
				dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' copy OverTime from V55 to V30.
		''' </summary>
		''' <param name="source">object of V55</param>
		''' <param name="dest">object of V30</param>
		''' <returns>object of V30</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			End If


			With dest
				.IsEnable = source.IsEnable
				' The password is copied unchanged along with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function
	End Class
End Namespace
