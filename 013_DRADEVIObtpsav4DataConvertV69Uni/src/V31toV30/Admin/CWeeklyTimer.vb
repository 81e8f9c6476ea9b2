' Forwards V31-to-V30 conversion of weekly timers, their setting lists, and their lunch-time and
' overtime parameters to the same-named methods of the v3 DataConvertV31 library. Each method
' passes its arguments through unchanged and returns the library's result, adding no logic of its
' own.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Admin

    Public Class CWeeklyTimer

		''' <summary>
        ''' CWeeklyTimerの変換処理
        ''' </summary>
        ''' <param name="source">変換元CWeeklyTimer</param>
        ''' <param name="dest">変換先CWeeklyTimer</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' Converts a whole weekly timer, and dest goes to the library as received, so whether
			' a new object is made for Nothing is decided there.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
		End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollectionの変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' The returned V30 collection is built entirely by the library from the V31 one.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
		End Function

        ''' <summary>
        ''' CLunchTimeの変換処理
        ''' </summary>
        ''' <param name="source">変換元CLunchTime</param>
        ''' <param name="dest">変換先CLunchTime</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Converts only the lunch-time parameter, apart from the rest of the timer.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
		End Function

        ''' <summary>
        ''' COverTimeの変換処理
        ''' </summary>
        ''' <param name="source">変換元COverTime</param>
        ''' <param name="dest">変換先COverTime</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			' Converts only the overtime parameter, with dest passed through as for the other
			' items.
			Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
		End Function
	End Class
End Namespace
