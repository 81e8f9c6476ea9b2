Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345.Admin

Namespace V42toV345.Admin

Public Class CWeeklyTimer

#Region "WeeklyTimer"

	''' <summary>
	''' Every method here forwards to the V345 timer converter with the same arguments and adds no
	''' logic.
	''' </summary>
	Public Shared Function ConvertItem( _
			ByVal source As Connect.CWeeklyTimer _
			, ByRef dest As Mk.CWeeklyTimer _
		) As Mk.CWeeklyTimer
		' dest is ByRef, so an object the library assigns to it also reaches the caller's
		' variable.
		Return Cvt.CWeeklyTimer.ConvertItem(source, dest)
	End Function

	Public Shared Function ConvertList( _
			ByVal sourceList As Connect.Parameter.CWeeklyTimerSettingCollection _
		) As Mk.Parameter.CWeeklyTimerSettingCollection
		Return Cvt.CWeeklyTimer.ConvertList(sourceList)
	End Function

	''' <summary>Convert CLunchTime class from v42 to v345</summary>
	''' <param name="source"> CLunchTime which type is v42</param>
	''' <param name="dest"> CLunchTime which type is v345</param>
	''' <remarks></remarks>
	Public Shared Function ConvertLunchTime( _
			ByVal source As Connect.Parameter.CLunchTime _
			, ByRef dest As Mk.Parameter.CLunchTime _
	) As Mk.Parameter.CLunchTime
		' Lunch time and overtime can be converted on their own, with the same ByRef rule for
		' dest.
		Return Cvt.CWeeklyTimer.ConvertLunchTime(source, dest)

	End Function

	''' <summary>Convert COverTime class from v42 to v345</summary>
	''' <param name="source"> COverTime which type is v42</param>
	''' <param name="dest"> COverTime which type is v345</param>
	''' <remarks></remarks>
	Public Shared Function ConvertOverTime( _
			ByVal source As Connect.Parameter.COverTime _
			, ByRef dest As Mk.Parameter.COverTime _
	) As Mk.Parameter.COverTime
		Return Cvt.CWeeklyTimer.ConvertOverTime(source, dest)
	End Function

#End Region

End Class

End Namespace
