Imports V23Permanent = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent 'V23 namespace
Imports V30Permanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent 'V30 namespace
Imports DateTime = System.DateTime

Namespace V30toV23.Admin
	''' <summary>
	''' Converts weekly timer data from V30 to V23. Unlike the other forwarding classes, it creates
	''' a missing V23 destination itself before handing over.
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' Convert WeeklyTimer from V30 to V23.
		''' </summary>
		''' <param name="source">The source WeeklyTimer object to be Converted</param>
		''' <param name="dest">The destination WeeklyTimer to convert the resulting data to</param>
		''' <returns>The Resulting WeeklyTimer object</returns>
		Public Shared Function ConvertItem( _
				ByVal source As V30Permanent.CWeeklyTimer, _
				ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

			' Creating dest before the call means the caller's ByRef variable already holds the
			' new timer, whatever the V30 converter does with its own parameter.
			If dest Is Nothing Then
				dest = New V23Permanent.CWeeklyTimer
			End If

			' The V30 converter fills the object prepared above. Callers should use the returned
			' object.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
		End Function

		''' <summary>
		''' Convert WeeklyTimer list from V30 to V23.
		''' </summary>
		''' <param name="sourceList">The WeeklyTimerSettingCollection to be converted</param>
		''' <returns>The resulting WeeklyTimerSettingCollection: V23</returns>
		Public Shared Function ConvertList( _
				ByVal sourceList As V30Permanent.Parameter.CWeeklyTimerSettingCollection _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
		End Function

		''' <summary>
		''' Convert LunchTime from V30 to V23.
		''' </summary>
		''' <param name="source">The source LunchTime object to be Converted</param>
		''' <param name="dest">The destination LunchTime to convert the resulting data to</param>
		''' <returns>The Resulting LunchTime object</returns>
		Public Shared Function ConvertLunchTime( _
				ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
				ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' Lunch time follows the same rule: a Nothing dest becomes a new V23 CLunchTime, and
			' the caller receives it through ByRef.
			If dest Is Nothing Then
				dest = New V23Permanent.Parameter.CLunchTime
			End If

			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
		End Function

		''' <summary>
		''' Convert OverTime from V30 to V23.
		''' </summary>
		''' <param name="source">The source OverTime object to be Converted</param>
		''' <param name="dest">The destination OverTime to convert the resulting data to</param>
		''' <returns>The Resulting OverTime object</returns>
		Public Shared Function ConvertOverTime( _
				ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
				ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

			' Overtime follows the same rule: a Nothing dest is replaced by a new V23 COverTime
			' before the V30 converter runs.
			If dest Is Nothing Then
				dest = New V23Permanent.Parameter.COverTime
			End If

			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
		End Function

	End Class
End Namespace
