' Copies weekly power-timer settings from a V71 object into a V611 one. ConvertItem drives the
' work: it fills or creates the destination and rebuilds the timer entry list with ConvertList. It
' hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, which fill the
' destination's existing sub-objects or create new ones when they are Nothing. Every converter
' copies fields one to one with no range checks, so hour and minute values pass through unchanged.
#Region " Option "

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.Common

#End Region

Namespace V71toV611.Admin


	''' <summary>
	''' Converts the weekly power timer settings from the V71 objects to the V611 objects. Every
	''' member is Shared and the class keeps no state.
	''' </summary>
	Public Class CWeeklyTimer

#Region " Constructor "

#Region " Public Method "

		''' <summary>
		''' Convert Object.
		''' </summary>
		''' <param name="source">Source object.</param>
		''' <param name="dest">Destination object.</param>
		''' <returns>Destination Object</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer _
										   , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer _
										   ) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer


			' A Nothing dest gets a new object, also handed back through the ByRef parameter.
			' Otherwise the given object is updated and returned.
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If

			With dest

				.IsEnable = source.IsEnable

				' Both branches give dest a new collection and replace any list it held. An empty
				' source gets an empty collection, which is also what ConvertList returns for it.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(sourceList:=source.WeeklyTimerSettingList)
				End If


				' The existing sub-objects are passed in, so they are filled in place. The return
				' value is assigned back, which also sets the property when it was Nothing.
				.LunchTime = ConvertLunchTime(source:=source.LunchTime, dest:=.LunchTime)
				.OverTime = ConvertOverTime(source:=source.OverTime, dest:=.OverTime)

				' Permission is not replaced; only its two print flags are copied into dest's
				' existing object.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest

		End Function
		''' <summary>
		''' ConvertList
		''' </summary>
		''' <param name="sourceList">sourceList</param>
		''' <returns>List</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim iIndex As Integer = 0
			Dim dest As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			' Make the collection.
			For iIndex = 0 To sourceList.Count - 1

				' Each source entry gets a new V611 entry, so the result shares no entries with
				' the source and keeps the source order. An empty source gives an empty collection
				' because the loop runs from 0 to -1.
				Dim pWeeklyTimerSetting As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
				pWeeklyTimerSetting.IsEnable = sourceList(iIndex).IsEnable
				pWeeklyTimerSetting.Week = sourceList(iIndex).Week
				With pWeeklyTimerSetting
					'OnTime
					With .OnTime
						.Enable = sourceList(iIndex).OnTime.Enable
						.GmtDirection = sourceList(iIndex).OnTime.GmtDirection
						.Hour = sourceList(iIndex).OnTime.Hour
						.Minute = sourceList(iIndex).OnTime.Minute
					End With
					'OffTime
					With .OffTime
						.Enable = sourceList(iIndex).OffTime.Enable
						.GmtDirection = sourceList(iIndex).OffTime.GmtDirection
						.Hour = sourceList(iIndex).OffTime.Hour
						.Minute = sourceList(iIndex).OffTime.Minute
					End With
				End With

				dest.Add(pWeeklyTimerSetting)
			Next

			Return dest

		End Function
		''' <summary>
		''' ConvertLunchTime
		''' </summary>
		''' <param name="source">source</param>
		''' <param name="dest">destination</param>
		''' <returns>destination</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime _
								  , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime _
								  ) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime


			' Nothing is replaced by a new object. The on and off times are then copied field by
			' field, including GmtDirection, with no checks on hour or minute.
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()
			End If

			With dest

				.IsEnable = source.IsEnable
				'OnTime
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				'OffTime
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
		''' ConvertOverTime
		''' </summary>
		''' <param name="source">source</param>
		''' <param name="dest">destination</param>
		''' <returns>destination</returns>
		''' <remarks></remarks>
		''' <history>
		''' </history>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime _
											   , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime _
											   ) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime


			' This follows the same pattern as ConvertLunchTime: create the object when it is
			' Nothing, then copy the enable flag, the password and the password flag unchanged.
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If

			With dest

				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable

			End With

			Return dest

		End Function

#End Region

#End Region

	End Class
End Namespace
